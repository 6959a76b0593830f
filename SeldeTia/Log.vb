Imports System
Imports System.Diagnostics
Imports System.Environment
Imports System.Text
Imports System.IO
Imports Microsoft.VisualBasic

Public Class Log

    ' Local Constants
    Private Const DEFAULT_APP_NAME As String = "TextLogger"

    ' Class Properties
    Public Property FileName() As String
        ' Pass in specified file name. If no path info is used it is created
        ' in the current directory. Any errors cause the default path and file
        ' name to be used instead.
        Get
            Return ResolveFileName()
        End Get
        Set(ByVal Value As String)
            m_FileName = Value
        End Set
    End Property
    Public Property AppName() As String
        ' Name used to create Event Log entry
        Get
            Return Me.m_AppName
        End Get
        Set(ByVal Value As String)
            Me.m_AppName = Value
        End Set
    End Property

    ' Private Data Members
    Private m_FileName As String
    Private m_AppName As String
    Private m_MaxSize As Integer

    ' Constructors
    Public Sub New(ByVal sFilename As String, ByVal iMaxSize As Integer)
        ' Pass in specified file name. If no path info is used it is created
        ' in the current directory. Any errors cause the default path and file
        ' name to be used instead.
        m_FileName = sFilename
        m_MaxSize = iMaxSize
    End Sub

    ' Private methods
    Private Function ResolveFileName() As String
        Dim dfltName As String
        Dim dirName As String
        Dim fileName As String
        Dim newFileInfo As FileInfo
        Dim ex As Exception

        Dim currentAppPath As String = CurrentDirectory
        ' This ensures a separator before the default file name is appended.
        If Not (Right(currentAppPath, 1) = "\") Then currentAppPath += "\"
        dfltName = currentAppPath + "Log.txt"

        If m_FileName = "" Then
            ResolveFileName = dfltName
        Else
            ' An existing file is used as given. A new one is used only if its directory
            ' exists. Otherwise, or if the path is invalid, Log.txt in the current directory
            ' is used.
            If Not File.Exists(m_FileName) Then
                Try
                    newFileInfo = New FileInfo(m_FileName)
                    dirName = newFileInfo.DirectoryName
                    If Not Directory.Exists(dirName) Then
                        fileName = dfltName
                    Else
                        fileName = m_FileName
                    End If
                Catch ex
                    fileName = dfltName
                End Try
            Else
                fileName = m_FileName
            End If
            ResolveFileName = fileName
        End If
    End Function

    ' Public methods
    Public Sub WriteToTextLog(ByVal eType As LogEntryType, ByVal sMsg As String)
        Dim logFile As StreamWriter
        Dim logEntry As String
        Dim ex As Exception

        ' The name is resolved on every write, so changes to FileName or to the directories
        ' take effect on the next entry.
        Dim fileName As String = ResolveFileName()
        ' Avoid accidentally overwritting existing file.
        If Not File.Exists(fileName) Then
            logFile = File.CreateText(fileName)
        Else
            Dim logInfo As New FileInfo(fileName)
            ' The maximum size is in kilobytes, so a value of 100 trims once the file passes
            ' 102400 bytes.
            If logInfo.Length > (m_MaxSize * 1024) Then
                Try
                    logInfo = Nothing
                    Dim logLines As String() = File.ReadAllLines(fileName)
                    Dim logBuilder As New StringBuilder()

                    For i = 0 To logLines.Length - 1
                        ' Division with / is floating point, so this keeps the lines after the
                        ' midpoint. For example, 10 lines keep indices 6 to 9 (4 lines), and
                        ' 11 lines keep 6 to 10 (5 lines).
                        If i > (logLines.Length / 2) Then
                            logBuilder.Append(logLines(i) & vbCrLf)
                        End If
                    Next

                    File.WriteAllText(fileName, logBuilder.ToString())
                Catch trimEx As Exception
                End Try
            End If

            logFile = File.AppendText(fileName)
        End If

        Try
            logEntry = eType & " - " & Now.ToString( _
                      "MM-dd-yy hh:mm:ss tt") & " - " & sMsg
            logFile.WriteLine(logEntry)
            logFile.Close()
        Catch ex
            ' Specific error processing here.
            ' Otherwise, close the file and rethrow.
            logFile.Close()
            Err.Raise(Err.Number, Nothing, ex.Message)
        End Try
    End Sub

    Public Function WriteToEventLog(ByVal Entry As String, _
       Optional ByVal EventType As EventLogEntryType = _
                                      EventLogEntryType.Information) As Boolean
        ' Writes supplied text to Event Log of specified type.
        Dim appLog As New EventLog
        ' A blank or whitespace-only AppName falls back to the default source name.
        Dim appName As String = IIf(Trim(m_AppName) = "", DEFAULT_APP_NAME, m_AppName).ToString()

        ' Any failure, including not being allowed to create the source, returns False instead
        ' of throwing.
        Try
            If Not EventLog.SourceExists(appName) Then
                EventLog.CreateEventSource(appName, "Application")
            End If
            appLog.Source = appName
            appLog.WriteEntry(Entry, EventType)

            Return (True)
        Catch
            Return (False)
        Finally
            appLog.Dispose()
        End Try
    End Function

    Public Sub LogError(ByVal Ex As Exception, _
                        Optional ByVal ProcedureName As String = "")
        ' Writes error information to the text log.

        ' Start with basic exception message.
        Dim strErrMsg As String = "Exception " & Ex.Message & " occurred"

        ' If provided, add procedure.
        If ProcedureName <> "" Then
            strErrMsg &= " in " & ProcedureName
        End If

        strErrMsg &= " [" & Now.ToLongDateString & "]"

        WriteToTextLog(LogEntryType.Error, strErrMsg)
    End Sub

    Public Sub Reset()
        ' Removes physical log file.
        Dim fileName As String = ResolveFileName()
        Try
            ' Errors are ignored, and the next write creates the file again.
            File.Delete(fileName)
        Catch
            ' Do nothing on error.
        End Try
    End Sub
End Class
