' Keeps a set of dynamic DNS host records pointed at this machine's public IP address, and also
' fetches the account's host list and compares the running build with a version file. A check loop
' on one BackgroundWorker wakes about once a second. Once per UpdateInterval it detects the
' current address from a local DNS lookup, an adapter or a web page. When any host reports
' NeedsUpdate, it signals a second worker through ProgressChanged, and that worker posts one
' update request per host and then saves settings. Settings live in one XML file in the common
' application data folder, shared by a desktop instance and a Windows service; only the service,
' or a desktop instance while the service isn't running, performs checks. Settings must be loaded
' before anything logs, because logging reads LogLevel from them.
Imports System.Net
Imports System.IO
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.Threading
Imports System.ServiceProcess
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Text.RegularExpressions

''' <summary>
''' Shared state is m_Settings and m_CurrentIP, read and written by the caller's thread and by both
''' workers; only the log list is guarded by a lock.
''' </summary>
Public Class SyreRioManager

    ''' <summary>
    ''' In-memory log history; Log appends to it and ClearLog empties it, both under a lock on this
    ''' list, and LogEntries hands out this same list.
    ''' </summary>
    Private m_LogEntries As New ArrayList
    ''' <summary>
    ''' True between StartServer and StopServer; RunWorkerCompleted reads it to decide whether to
    ''' restart the check loop.
    ''' </summary>
    Private m_Running As Boolean = False
    ''' <summary>
    ''' Runs one pass of host updates at a time, started only by the check worker's progress report
    ''' with code 0.
    ''' </summary>
    Private WithEvents m_UpdateWorker As BackgroundWorker
    ''' <summary>
    ''' Runs the check loop, which ends only through CancelAsync or an exception.
    ''' </summary>
    Private WithEvents m_CheckIPWorker As BackgroundWorker
    ''' <summary>
    ''' Set once by the constructor; when True this instance always performs checks, otherwise only
    ''' while the service isn't running.
    ''' </summary>
    Private m_IsService As Boolean
    ''' <summary>
    ''' Created on the first Log call that gets past the LogLevel test, so the purge size read at
    ''' that moment stays for the object's lifetime.
    ''' </summary>
    Private m_Log As Log

    ''' <summary>
    ''' Raised on whatever thread called Log, including worker threads.
    ''' </summary>
    Public Event LogEvent(ByVal eType As LogEntryType, ByVal sMsg As String)
    ''' <summary>
    ''' Raised on the check worker thread after every successful detection, even when the old and
    ''' new addresses are equal; the old address is empty on the first detection.
    ''' </summary>
    Public Event IPChangeDetected(ByVal sOldIP As String, ByVal sNewIP As String)
    ''' <summary>
    ''' Raised from the update worker's progress handler with the message UpdateHost built for the
    ''' first host that failed.
    ''' </summary>
    Public Event UpdateFailed(ByVal sErr As String)

    'Constructors===============================================================
    Public Sub New(ByVal bIsService As Boolean)
        m_IsService = bIsService
        ' Loads both settings files and creates the workers; neither worker starts until
        ' StartServer.
        Initialize()
    End Sub

    'Variables==================================================================
    Private m_LastError As String = ""
    ''' <summary>
    ''' Last detected public address; GetCurrentIP writes it directly through a ByRef argument, and
    ''' UpdateHost sends it in every request. Empty until the first successful detection.
    ''' </summary>
    Private m_CurrentIP As String = ""

    ''' <summary>
    ''' File name only; LoadSettings and SaveSettings join it to a SyreRioUpdater folder under the
    ''' common application data path, so all users and the service share one file.
    ''' </summary>
    Private ReadOnly m_SettingsFileName As String = "SyreRioConfig.xml"
    ''' <summary>
    ''' Read from beside the running assembly, not from the shared data folder.
    ''' </summary>
    Private ReadOnly m_AppSettingsFileName As String = "SyreRioAppConfig.xml"

    Private m_AppSettings As AppSettings
    Private m_Settings As Settings

    'Private Subs===============================================================
    Private Sub Initialize()
        ' Runs first because Log reads Settings.LogLevel, and every Log call below would fail
        ' while m_Settings is still Nothing.
        Call LoadSettings()

        Call Me.Log(LogEntryType.InfoVerbose, "Initializing SyreRioManager")

        Dim sAppSettingsFile As String

        ' App settings are read from the assembly's folder.
        sAppSettingsFile = Assembly.GetExecutingAssembly().Location
        sAppSettingsFile = System.IO.Path.GetDirectoryName(sAppSettingsFile)


        sAppSettingsFile = Path.Combine(sAppSettingsFile, m_AppSettingsFileName)

        Call Me.Log(LogEntryType.InfoVerbose, "App Settings File: " & sAppSettingsFile)

        ' Errors are swallowed. If reading fails, the file is closed and the defaults are used.
        Dim fWriter As FileStream = Nothing
        Try
            Dim xs As New XmlSerializer(GetType(AppSettings))

            ' An existing file is deserialized as is; a missing one is written out with the
            ' defaults so the next start finds it.
            If File.Exists(sAppSettingsFile) Then
                fWriter = New FileStream(sAppSettingsFile, FileMode.Open)
                m_AppSettings = xs.Deserialize(fWriter)
            Else
                Call Me.Log(LogEntryType.InfoVerbose, "App Settings File Not Found")
                m_AppSettings = New AppSettings

                If Not Directory.Exists(System.IO.Path.GetDirectoryName(sAppSettingsFile)) Then
                    Directory.CreateDirectory(System.IO.Path.GetDirectoryName(sAppSettingsFile))
                End If
                ' CreateNew throws if the file appeared after the Exists check; the catch then
                ' keeps the defaults already assigned.
                fWriter = New FileStream(sAppSettingsFile, FileMode.CreateNew)
                Dim writer As New StreamWriter(fWriter)
                xs.Serialize(writer, m_AppSettings)
                writer.Close()
            End If
            ' Closing the StreamWriter in the else branch already closed this stream, and a second
            ' Close on a closed FileStream does nothing.
            fWriter.Close()
            Call Me.Log(LogEntryType.Info, "App Settings loaded from " & sAppSettingsFile)
        Catch ex As Exception
            If fWriter IsNot Nothing Then fWriter.Close()
            If m_AppSettings Is Nothing Then m_AppSettings = New AppSettings
        End Try

        'Create Background Workers
        m_CheckIPWorker = New System.ComponentModel.BackgroundWorker
        ' Cancellation lets StopServer end the check loop; progress reporting is how the check
        ' worker starts updates and how the update worker reports failures.
        m_CheckIPWorker.WorkerSupportsCancellation = True
        m_CheckIPWorker.WorkerReportsProgress = True
        m_UpdateWorker = New System.ComponentModel.BackgroundWorker
        m_UpdateWorker.WorkerSupportsCancellation = True
        m_UpdateWorker.WorkerReportsProgress = True

    End Sub
    ''' <summary>
    ''' Public so callers can reload from disk; a reload replaces m_Settings with a new object, so
    ''' references to the old Settings or its hosts no longer track this instance's state.
    ''' </summary>
    Public Sub LoadSettings()
        Dim sSettingsFile As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)

        ' The folder is created below when missing, and SaveSettings relies on it already
        ' existing.
        sSettingsFile = Path.Combine(sSettingsFile, "SyreRioUpdater\" & m_SettingsFileName)

        ' Errors are swallowed. If reading fails, the file is closed and m_Settings keeps its
        ' previous value, or the defaults on first load.
        Dim fWriter As FileStream = Nothing
        Try
            Dim xs As New XmlSerializer(GetType(Settings))


            If File.Exists(sSettingsFile) Then
                fWriter = New FileStream(sSettingsFile, FileMode.Open)
                ' Logging only after m_Settings is assigned matters, since Log reads LogLevel from
                ' it.
                m_Settings = xs.Deserialize(fWriter)
                Call Me.Log(LogEntryType.InfoVerbose, "Settings File: " & sSettingsFile)
            Else
                m_Settings = New Settings
                Call Me.Log(LogEntryType.InfoVerbose, "Settings File Not Found")
                If Not Directory.Exists(System.IO.Path.GetDirectoryName(sSettingsFile)) Then
                    Directory.CreateDirectory(System.IO.Path.GetDirectoryName(sSettingsFile))
                End If
                fWriter = New FileStream(sSettingsFile, FileMode.CreateNew)
                Dim writer As New StreamWriter(fWriter)
                xs.Serialize(writer, m_Settings)
                writer.Close()
            End If
            fWriter.Close()

            Call Me.Log(LogEntryType.Info, "Settings loaded from " & sSettingsFile)
        Catch ex As Exception
            If fWriter IsNot Nothing Then fWriter.Close()
            If m_Settings Is Nothing Then m_Settings = New Settings
        End Try

    End Sub
    Public Sub StartServer()
        ' Calling it again while already running does nothing.
        If m_Running = False Then
            Call Me.Log(LogEntryType.InfoVerbose, "Starting Server")
            m_Running = True
            ' A loop that is still ending after a stop starts again in RunWorkerCompleted.
            If Not m_CheckIPWorker.IsBusy Then m_CheckIPWorker.RunWorkerAsync()
        End If
    End Sub
    Public Sub StopServer()
        If m_Running = True Then
            Call Me.Log(LogEntryType.InfoVerbose, "Stopping Server")
            m_Running = False
            ' Only requests cancellation; the loop notices at its next While test, within about a
            ' second, and StopServer returns without waiting.
            m_CheckIPWorker.CancelAsync()
        End If
    End Sub
    Public Sub SaveSettings()
        ' Overwrites the file with m_Settings every time; exceptions from writing reach the
        ' caller, including the check and update workers.
        Dim XS As New XmlSerializer(GetType(Settings))
        Dim sSettingsFile As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)

        sSettingsFile = Path.Combine(sSettingsFile, "SyreRioUpdater\" & m_SettingsFileName)

        ' False means overwrite rather than append. The folder must already exist, which
        ' LoadSettings ensures when it creates a missing file.
        Dim writer As New System.IO.StreamWriter(sSettingsFile, False)
        XS.Serialize(writer, m_Settings)
        writer.Close()

        Call Me.Log(LogEntryType.Info, "Settings saved to " & sSettingsFile)

        Try
            ' Sends custom command 1000 to the Windows service of that name after each save; any
            ' exception, for example when the service isn't installed or running, is discarded.
            Dim s As New ServiceProcess.ServiceController("SyreRioUpdaterSvc")
            s.ExecuteCommand(1000)
        Catch ex As Exception
        End Try

    End Sub

    '-----------------------------------------------------------------------------------------------
    '            CheckIP Background Worker
    '-----------------------------------------------------------------------------------------------
    Private Sub m_CheckIPWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles m_CheckIPWorker.DoWork
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        ' Each pass takes about one second because of the Sleep at its end, so cancellation and
        ' the due-time test are both checked about once a second.
        While (Not worker.CancellationPending)
            Dim sLastIP As String

            'Check for valid last check date/time
            If m_Settings.LastIPCheckDT > Date.Now Then
                ' A stored check time in the future (clock set back, or an edited file) would
                ' block every check until the clock caught up. Now minus one interval makes the
                ' next comparison fire at once.
                m_Settings.LastIPCheckDT = Date.Now.AddMinutes(-Settings.UpdateInterval)
                ' Saved at once so that a restart doesn't meet the same future time again.
                Call SaveSettings()
            End If

            'See if it's time to check the IP Address
            If (m_Settings.LastIPCheckDT.AddMinutes(Settings.UpdateInterval) <= Date.Now) Then
                'Is this instance responsible for performing the IP check or should the service handle this (if running)
                If Me.IsResponsible Then
                    'I am taking responsibility for checking the IP address

                    If m_Settings.Hosts.Length > 0 Then
                        ' Kept so IPChangeDetected can carry the previous address, because
                        ' GetCurrentIP overwrites m_CurrentIP in place.
                        sLastIP = m_CurrentIP

                        'Get the current IP address
                        If GetCurrentIP(m_CurrentIP) Then
                            'Raise IPChangeDetected Event
                            RaiseEvent IPChangeDetected(sLastIP, m_CurrentIP)

                            'Check to see if update is needed
                            Dim bUpdateNeeded As Boolean = False
                            ' NeedsUpdate decides per host against the new address. One host
                            ' needing an update is enough to start a pass, and the update worker
                            ' asks every host again.
                            For Each hi As HostInfo In m_Settings.Hosts
                                If hi.NeedsUpdate(m_CurrentIP) = True Then
                                    Call Me.Log(LogEntryType.InfoVerbose, "Host Needs Update: " & hi.Hostname)
                                    bUpdateNeeded = True
                                End If
                            Next

                            If bUpdateNeeded = True Then
                                ' Progress code 0 is the signal to start the update worker; the
                                ' previous address rides along as user state, but the handler
                                ' doesn't read it.
                                worker.ReportProgress(0, sLastIP)
                            End If

                        End If
                    End If

                    ' Moves LastIPCheckDT forward in 10-minute steps so checks stay on a fixed
                    ' grid and don't drift by the time each pass takes. Example: last check 9:00,
                    ' pass runs at 9:10; one step gives 9:10, and 9:20 is after now, so the loop
                    ' stops and the next check is due at 9:20. The step happens whether or not
                    ' detection succeeded, so a failed check waits for the next slot. The new time
                    ' stays in memory until a later SaveSettings.
                    Do
                        ' 1/1/1900 is treated as never checked: the grid restarts at now minus one
                        ' interval, so the first step lands on now.
                        If m_Settings.LastIPCheckDT = CDate("1/1/1900") Then
                            m_Settings.LastIPCheckDT = Date.Now.AddMinutes(-Settings.UpdateInterval)
                        End If
                        m_Settings.LastIPCheckDT = m_Settings.LastIPCheckDT.AddMinutes(Settings.UpdateInterval)
                    Loop Until (m_Settings.LastIPCheckDT.AddMinutes(Settings.UpdateInterval) > Date.Now)
                End If

            End If
            ' When this instance isn't responsible, LastIPCheckDT isn't advanced, so each pass
            ' asks IsServiceRunning again and takes over within about a second of the service
            ' stopping.
            Thread.Sleep(1000)
        End While

    End Sub

    ''' <summary>
    ''' Runs on the context captured when the check worker was started, not on the worker thread. A
    ''' report that arrives while an update pass is still running is dropped, and the hosts are
    ''' looked at again at the next due check.
    ''' </summary>
    Private Sub m_CheckIPWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles m_CheckIPWorker.ProgressChanged
        Select Case e.ProgressPercentage
            Case 0
                If m_UpdateWorker.IsBusy = False Then m_UpdateWorker.RunWorkerAsync()
        End Select

    End Sub

    Private Sub m_CheckIPWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles m_CheckIPWorker.RunWorkerCompleted
        ' Restarts the loop when it ended by cancellation but StartServer was called again before
        ' it finished. An exception thrown in DoWork arrives as e.Error and leaves the loop
        ' stopped with m_Running still True, so StartServer alone won't restart it; StopServer
        ' followed by StartServer will.
        If m_Running AndAlso e.Error Is Nothing Then m_CheckIPWorker.RunWorkerAsync()
    End Sub

    '-----------------------------------------------------------------------------------------------
    '              Update Background Worker
    '-----------------------------------------------------------------------------------------------
    Private Sub m_UpdateWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles m_UpdateWorker.DoWork
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)

        Me.Log(LogEntryType.InfoVerbose, "Starting Update")

        ' Hosts are handled one after another in settings order, each with its own request built
        ' by UpdateHost.
        For Each hi As HostInfo In m_Settings.Hosts
            If hi.NeedsUpdate(m_CurrentIP) = True Then
                Call Me.Log(LogEntryType.InfoVerbose, "Updating: " & hi.Hostname)

                'Update the individual host
                Dim sError As String = ""
                If UpdateHost(hi, sError) = False Then
                    ' Code 99 carries the error text to the progress handler, which raises
                    ' UpdateFailed; Exit Sub leaves the remaining hosts for a later pass.
                    worker.ReportProgress(99, sError)
                    Exit Sub
                End If
            Else
                Call Me.Log(LogEntryType.InfoVerbose, "Does not need an update: " & hi.Hostname)
            End If
        Next

    End Sub
    Private Sub m_UpdateWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles m_UpdateWorker.ProgressChanged
        ' Code 99 is the only code the update worker sends; this handler runs on the context
        ' captured when that worker was started.
        If e.ProgressPercentage = 99 Then
            Dim sErr As String = CType(e.UserState, String)
            RaiseEvent UpdateFailed(sErr)
        End If
    End Sub
    ''' <summary>
    ''' Runs after every pass, including one that stopped at a failed host, and records m_CurrentIP
    ''' and the current time as the last update before saving.
    ''' </summary>
    Private Sub m_UpdateWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles m_UpdateWorker.RunWorkerCompleted
        'Set the last updated IP address
        m_Settings.LastUpdatedIP = m_CurrentIP
        m_Settings.LastUpdatedDT = Date.Now

        Me.Log(LogEntryType.InfoVerbose, "Update Completed at : " & m_Settings.LastUpdatedDT.ToString)

        'Save Settings
        SaveSettings()
    End Sub

    '-----------------------------------------------------------------------------------------------
    '              Check for new version
    '-----------------------------------------------------------------------------------------------    
    Public Function CheckForNewVersion(ByRef sInfoURL As String) As Boolean
        ' The version file's address comes from app settings, not from the shared settings file.
        Dim sURL As String = m_AppSettings.VersionTxtFileAddress
        Dim oHH As HttpHelper
        Dim sHTML As String

        Call Me.Log(LogEntryType.InfoVerbose, "CheckForNewVer - URL = " & sURL)

        'Load info URL from service
        oHH = New HttpHelper
        If m_Settings.UseProxy = True Then
            ' Proxy settings are joined as host:port; the same setup repeats in every method here
            ' that uses HttpHelper.
            oHH.ProxyAddress = m_Settings.ProxyHost & ":" & m_Settings.ProxyPort
            oHH.ProxyUsername = m_Settings.ProxyUsername
            oHH.ProxyPassword = m_Settings.ProxyPassword
        End If
        oHH.Timeout = 5
        sHTML = oHH.GetUrl(sURL)
        ' On failure the message is kept in LastError and False is returned, the same result as
        ' when no newer build exists, so callers can tell the two apart only through LastError.
        If oHH.IsError Then
            'Error Retrieving URL
            m_LastError = oHH.ErrorMsg
            Call Me.Log(LogEntryType.InfoVerbose, "CheckForNewVer - HH Error: " & oHH.ErrorMsg)
            Return False    'Assume logging handled in HH
        Else
            'Parse version info
            Call Me.Log(LogEntryType.InfoVerbose, "CheckForNewVer - Result: " & sHTML)

            ' The body must be "<build> <info URL>". Any other reply, such as an error page, counts
            ' as no new version.
            Dim sTmp() As String = sHTML.Split(New Char() {" "c})
            Dim iBuild As Integer
            ' Example: a body of 125, a space and the info address gives iBuild 125 and sInfo the
            ' address; a body with no space splits into one part and returns False.
            If sTmp.Length < 2 OrElse Not Integer.TryParse(sTmp(0), iBuild) Then Return False
            Dim sInfo As String = sTmp(1)

            'Clean up the URL from the server
            sInfo = sInfo.Replace(ChrW(10), "")
            ' Stripping CR and LF handles a body that ends in a line break after the address.
            sInfo = sInfo.Replace(ChrW(13), "")

            'Compare version
            Call Me.Log(LogEntryType.InfoVerbose, "CheckForNewVer - Current Version Build: " & Assembly.GetCallingAssembly.GetName.Version.Build)
            Call Me.Log(LogEntryType.InfoVerbose, "CheckForNewVer - New Version Build: " & sTmp(0))

            ' Only the Build part of the calling assembly's version is compared; the major and
            ' minor numbers play no part. With the caller at build 120 and the file at 125 this
            ' returns True and sets sInfoURL; at 125 or higher it returns False and leaves
            ' sInfoURL as passed in.
            If Assembly.GetCallingAssembly.GetName.Version.Build < iBuild Then
                'New Version Available
                Call Me.Log(LogEntryType.InfoVerbose, "CheckForNewVer - New Version Available: " & sInfo)
                sInfoURL = sInfo
                Return True
            Else
                'No New Version
                Return False
            End If
        End If


    End Function

    '-----------------------------------------------------------------------------------------------
    '                Local Packaged Library Functions
    '-----------------------------------------------------------------------------------------------
    Private Function GetCurrentIP(ByRef sNewIP As String) As Boolean
        'Ensure we have an IP Detection method configured
        If Me.Settings.IPDetectMethod = -1 Then
            ' -1 marks a method never chosen; the choice made below is saved, so this guess runs
            ' only once.
            Me.Log(LogEntryType.InfoVerbose, "GetCurrentIP - Never detected before.")

            ' Takes the first address DNS returns for this machine's own name; an IPv6 address
            ' there matches none of the prefixes tested next and selects Direct.
            Dim sIP As String = System.Net.Dns.GetHostAddresses(System.Net.Dns.GetHostName())(0).ToString
            Me.Log(LogEntryType.InfoVerbose, "IP = " & sIP)

            ' A private-looking prefix means the public address has to come from a web check.
            ' Otherwise the local address is taken to be public and read from the adapter.
            If sIP.StartsWith("10.") Or Regex.IsMatch(sIP, "^172\.(1[6-9]|2[0-9]|3[01])\.") Or sIP.StartsWith("192.168.") Then
                Me.Log(LogEntryType.InfoVerbose, "Known range, setting to auto-detect.")
                m_Settings.IPDetectMethod = IPDetectionMethodEnum.WebDetect
                Call SaveSettings()
            Else
                Me.Log(LogEntryType.InfoVerbose, "NOT a Known range, setting to interface.")
                m_Settings.IPDetectMethod = IPDetectionMethodEnum.Direct
                Call SaveSettings()
            End If

        End If

        'Detect the current IP
        Select Case Me.Settings.IPDetectMethod
            ' Any other value matches no case, and the function returns False.
            Case IPDetectionMethodEnum.WebDetect
                GetCurrentIP = GetCurrentIP_Auto(sNewIP)
            Case IPDetectionMethodEnum.Direct
                GetCurrentIP = GetCurrentIP_Inteface(sNewIP)
                ' sNewIP is the caller's m_CurrentIP passed ByRef, so a failed lookup that doesn't
                ' assign it leaves the earlier address in place, and this fallback runs only while
                ' no address has yet been recorded.
                If sNewIP = "" Then
                    Me.Log(LogEntryType.Error, "IP not returned -- Switching to Auto-Detection")
                    GetCurrentIP = GetCurrentIP_Auto(sNewIP)
                End If
            Case IPDetectionMethodEnum.Custom
                GetCurrentIP = GetCurrentIP_CustomWeb(sNewIP)
                ' Same fallback rule as the Direct case.
                If sNewIP = "" Then
                    Me.Log(LogEntryType.Error, "IP not returned -- Switching to Auto-Detection")
                    GetCurrentIP = GetCurrentIP_Auto(sNewIP)
                End If
        End Select
    End Function

    ''' <summary>
    ''' Set True when a web call for detection or for an update fails, and reset at the start of
    ''' each such call; GetState reports it. FetchHostNames and CheckForNewVersion leave it
    ''' untouched.
    ''' </summary>
    Private m_HHErr As Boolean
    Private Function GetCurrentIP_Auto(ByRef sIP As String) As Boolean
        ' Fixed detection address; unlike host fetching and updates, it ignores UseSSL.
        Dim sURL As String = "http://checkip.syrerio.com"
        Dim sHTML As String
        Dim oHH As HttpHelper
        Dim sRegEx As String

        m_HHErr = False
        oHH = New HttpHelper
        If m_Settings.UseProxy = True Then
            oHH.ProxyAddress = m_Settings.ProxyHost & ":" & m_Settings.ProxyPort
            oHH.ProxyUsername = m_Settings.ProxyUsername
            oHH.ProxyPassword = m_Settings.ProxyPassword
        End If
        oHH.Timeout = 5

        Call Me.Log(LogEntryType.InfoVerbose, "GetCurrentIP_Auto")
        sHTML = oHH.GetUrl(sURL)
        If oHH.IsError Then
            m_HHErr = True
            'Unable to retrieve the URL
            m_LastError = oHH.ErrorMsg
            Call Me.Log(LogEntryType.InfoVerbose, "HH Error: " & oHH.ErrorMsg)
            m_LastError = oHH.ErrorMsg
            Call Me.Log(LogEntryType.Error, "Error retrieving Current IP: " & m_LastError)
            Return False
        Else
            'Looks good, let's pull the IP address from the html
            sRegEx = "(\d{1,3})\.(\d{1,3})\.(\d{1,3})\.(\d{1,3})"
            Dim myRegex As Regex = New Regex(sRegEx)
            Dim matches As MatchCollection = myRegex.Matches(sHTML)
            If matches.Count > 0 Then
                sHTML = matches(0).ToString
                Call Me.Log(LogEntryType.Info, "Current IP: " & sHTML)
                sIP = sHTML
                Return True
            Else
                Call Me.Log(LogEntryType.Error, "Unable to locate IP address")
                Return False
            End If
        End If
    End Function
    Private Function GetCurrentIP_Inteface(ByRef sIP As String) As Boolean
        Call Me.Log(LogEntryType.InfoVerbose, "GetCurrentIP_Inteface")
        Call Me.Log(LogEntryType.InfoVerbose, "Looking for MAC: " & Me.Settings.CustomMACAddress)

        ' Adapters are tried in the order NetworkInterfaces returns them.
        Dim Adapters As ArrayList = NetworkInterfaces.GetAdapters
        For Each AdapterInfo As AdapterInfo In Adapters
            Call Me.Log(LogEntryType.InfoVerbose, "Found MAC: " & AdapterInfo.GetMAC)

            'Mac address of system specified in custom settings? or First match is default -------------------------------------------------
            If AdapterInfo.GetMAC = Me.Settings.CustomMACAddress OrElse Me.Settings.CustomMACAddress = "" Then
                ' An empty CustomMACAddress accepts the first adapter; otherwise only an exact
                ' string match with GetMAC does, so the MAC must be stored in the same format that
                ' GetMAC produces.
                sIP = AdapterInfo.IpAddressList
                Call Me.Log(LogEntryType.Info, "Current IP: " & sIP)
                Return True
            End If
        Next

        Call Me.Log(LogEntryType.Error, "Unable to locate Network Interface")
        ' Returning False leaves sIP as it was.
        Return False
    End Function
    Private Function GetCurrentIP_CustomWeb(ByRef sIP As String) As Boolean
        Dim sHTML As String = ""
        Dim oHH As HttpHelper
        Dim sRegEx As String

        m_HHErr = False

        oHH = New HttpHelper

        Call Me.Log(LogEntryType.InfoVerbose, "GetCurrentIP_CustomWeb")

        ' Credentials are sent only when a username is set.
        If Me.Settings.CustomDetectUsername.Length > 0 Then
            oHH.Username = Me.Settings.CustomDetectUsername
            oHH.Password = Me.Settings.CustomDetectPassword
        End If

        If m_Settings.UseProxy = True Then
            oHH.ProxyAddress = m_Settings.ProxyHost & ":" & m_Settings.ProxyPort
            oHH.ProxyUsername = m_Settings.ProxyUsername
            oHH.ProxyPassword = m_Settings.ProxyPassword
        End If
        oHH.Timeout = 8
        Call Me.Log(LogEntryType.InfoVerbose, "URL: " & Me.Settings.CustomDetectURL)
        sHTML = oHH.GetUrl(Me.Settings.CustomDetectURL)
        If oHH.IsError Then
            m_HHErr = True
            'Unable to retrieve the URL
            m_LastError = oHH.ErrorMsg
            Call Me.Log(LogEntryType.InfoVerbose, "HH Error: " & oHH.ErrorMsg)
            Return False
        Else
            'Looks good, let's pull the IP address from the html
            sRegEx = "(\d{1,3})\.(\d{1,3})\.(\d{1,3})\.(\d{1,3})"
            Dim myRegex As Regex = New Regex(sRegEx)
            Dim matches As MatchCollection = myRegex.Matches(sHTML)
            ' CustomDetectPos is a zero-based index into the matches: with two addresses on the
            ' page, 0 takes the first and 1 the second, and an index past the last match fails.
            If matches.Count > Me.Settings.CustomDetectPos Then
                sHTML = matches(Me.Settings.CustomDetectPos).ToString
                Call Me.Log(LogEntryType.Info, "Current IP: " & sHTML)
                sIP = sHTML
                Return True
            Else
                Call Me.Log(LogEntryType.Error, "Unable to locate IP address")
                Return False
            End If
        End If

    End Function

    '-----------------------------------------------------------------------------------------------
    '                   Fetch Hostnames from syrerio.com
    '-----------------------------------------------------------------------------------------------
    Public Function FetchHostNames() As Boolean
        Dim sURL As String
        Dim oHH As HttpHelper
        Dim sHTML As String
        Dim sTmp As String, sLines() As String
        Dim oHostList As ArrayList

        'Set URL to fetch
        If m_Settings.UseSSL = True Then
            ' UseSSL picks the scheme here and in UpdateHost.
            sURL = "https://www.syrerio.com/text/gethostlist"
        Else
            sURL = "http://www.syrerio.com/text/gethostlist"
        End If

        oHH = New HttpHelper
        ' The account credentials authenticate the request; the reply is read as up to three
        ' lines.
        oHH.Username = m_Settings.Username
        oHH.Password = m_Settings.Password
        If m_Settings.UseProxy = True Then
            oHH.ProxyAddress = m_Settings.ProxyHost & ":" & m_Settings.ProxyPort
            oHH.ProxyUsername = m_Settings.ProxyUsername
            oHH.ProxyPassword = m_Settings.ProxyPassword
        End If
        oHH.Timeout = 8
        sHTML = oHH.GetUrl(sURL)
        If oHH.IsError Then
            'Unable to get URL
            m_LastError = oHH.ErrorMsg
            Call Me.Log(LogEntryType.Error, "Error retrieving hostnames: " & m_LastError)
            Return False
        Else
            oHostList = New ArrayList
            Dim bFound As Boolean = False

            'Get Dynamic DNS Hosts
            sLines = sHTML.Split(ChrW(10))
            sTmp = sLines(0).Trim
            If sTmp.Length > 0 Then
                sTmp = sTmp.Replace("syrerio:", "")  'Remove system identified created by users other than myself
                ' A known hostname keeps its existing HostInfo, with its flags and status, because
                ' hi is the loop variable and still points at the match after Exit For; an unknown
                ' one gets a new record. Example: with stored hosts a and b and a first line of
                ' syrerio:a,c, a is kept, c is new and b is dropped, since the list is rebuilt
                ' from the reply alone.
                For Each sHost As String In sTmp.Split(",")
                    Dim hi As HostInfo = Nothing
                    bFound = False

                    If Not (Me.Settings.Hosts Is Nothing) Then
                        For Each hi In Me.Settings.Hosts
                            If hi.Hostname = sHost Then
                                bFound = True
                                Exit For
                            End If
                        Next
                    End If

                    If Not bFound Then
                        hi = New HostInfo(sHost, SyreRioServiceEnum.Syrerio, False)
                    End If

                    oHostList.Add(hi)
                Next
            End If

            'Get StatDNS Hosts
            If sLines.Length > 1 Then
                sTmp = sLines(1).Trim
                If sTmp.Length > 0 Then
                    sTmp = sTmp.Replace("statdns:", "")  'Remove system identified created by users other than myself
                    For Each sHost As String In sTmp.Split(",")
                        Dim hi As HostInfo = Nothing
                        bFound = False

                        For Each hi In Me.Settings.Hosts
                            If hi.Hostname = sHost Then
                                bFound = True
                                Exit For
                            End If
                        Next

                        If Not bFound Then
                            hi = New HostInfo(sHost, SyreRioServiceEnum.Static, False)
                        End If

                        oHostList.Add(hi)
                    Next
                End If
            End If

            'Get Custom Hosts
            If sLines.Length > 2 Then
                sTmp = sLines(2).Trim
                If sTmp.Length > 0 Then
                    sTmp = sTmp.Replace("custom:", "")  'Remove system identified created by users other than myself
                    For Each sHost As String In sTmp.Split(",")
                        Dim hi As HostInfo = Nothing
                        bFound = False

                        For Each hi In Me.Settings.Hosts
                            If hi.Hostname = sHost Then
                                bFound = True
                                Exit For
                            End If
                        Next

                        If Not bFound Then
                            hi = New HostInfo(sHost, SyreRioServiceEnum.Custom, False)
                        End If

                        oHostList.Add(hi)
                    Next
                End If
            End If

            'Set Settings Array
            m_Settings.Hosts = oHostList.ToArray(GetType(HostInfo))


            'Set Last Check Date/Time to 10 min before now so it fires next the service checks the IP
            m_Settings.LastIPCheckDT = Date.Now.AddMinutes(-Settings.UpdateInterval)

            'Set LastUpdateDT & LastUpdateIP to null so it will do an update
            m_Settings.LastUpdatedDT = CDate("1/1/1900")
            ' Now minus one interval makes the check loop fire on its next pass. The 1900 date and
            ' empty IP clear the record of the last update.
            m_Settings.LastUpdatedIP = ""

            'Log Info
            Log(LogEntryType.Info, oHostList.Count & " hostname(s) successfully retrieved")
        End If

        ' Returns True even when the reply lists no hosts, which leaves Hosts empty. The changes
        ' stay in memory because this method doesn't call SaveSettings.
        Return True
    End Function

    '-----------------------------------------------------------------------------------------------
    '                   Update Host Info
    '-----------------------------------------------------------------------------------------------
    Private Function UpdateHost(ByVal hi As HostInfo, ByRef sErr As String) As Boolean
        Call Me.Log(LogEntryType.InfoVerbose, "UpdateHost: " & hi.Hostname)

        'Init vars
        Dim oHH As HttpHelper
        Dim sParam As String
        Dim sSystem As String
        Dim sURL As String, sResult As String
        ' IIf returns Object; these strings are the values the query string uses for the host's
        ' flags.
        Dim sWildcard As String = IIf(hi.Wildcard, "ON", "OFF")
        Dim sMxBack As String = IIf(hi.MxIsBackup, "YES", "NO")
        Dim sOffline As String = IIf(hi.IsOffline, "YES", "NO")

        'Build Params
        Select Case hi.System
            Case SyreRioServiceEnum.Syrerio
                sSystem = "syrerio"
                ' Each system sends a different parameter set: syrerio sends wildcard, MX, backup
                ' MX and offline, statdns sends the same without offline, and custom sends only
                ' offline.
                sParam = "?system={0}&hostname={1}&myip={2}&wildcard={3}&mx={4}&backmx={5}&offline={6}"
                sParam = String.Format(sParam, sSystem, hi.Hostname, m_CurrentIP, sWildcard, hi.MxRecord, sMxBack, sOffline)
            Case SyreRioServiceEnum.Static
                sSystem = "statdns"
                sParam = "?system={0}&hostname={1}&myip={2}&wildcard={3}&mx={4}&backmx={5}"
                sParam = String.Format(sParam, sSystem, hi.Hostname, m_CurrentIP, sWildcard, hi.MxRecord, sMxBack)
            Case SyreRioServiceEnum.Custom
                sSystem = "custom"
                sParam = "?system={0}&hostname={1}&myip={2}&offline={3}"
                sParam = String.Format(sParam, sSystem, hi.Hostname, m_CurrentIP, sOffline)
        End Select

        'Build URL
        If m_Settings.UseSSL = True Then
            ' The account credentials travel through HttpHelper rather than in the query string.
            sURL = "https://members.syrerio.org/nic/update" & sParam
        Else
            sURL = "http://members.syrerio.org/nic/update" & sParam
        End If
        Call Me.Log(LogEntryType.InfoVerbose, "URL: " & sURL)

        'Attempt to set IP Address
        m_HHErr = False
        oHH = New HttpHelper
        oHH.Username = m_Settings.Username
        oHH.Password = m_Settings.Password
        If m_Settings.UseProxy = True Then
            oHH.ProxyAddress = m_Settings.ProxyHost & ":" & m_Settings.ProxyPort
            oHH.ProxyUsername = m_Settings.ProxyUsername
            oHH.ProxyPassword = m_Settings.ProxyPassword
        End If
        oHH.Timeout = 5
        sResult = oHH.GetUrl(sURL)
        If oHH.IsError Then
            m_HHErr = True
            Call Me.Log(LogEntryType.InfoVerbose, "HH Error: " & oHH.ErrorMsg)
            m_LastError = oHH.ErrorMsg
            ' A failed request leaves the host's status untouched and only reports the error, and
            ' the pass stops at this host.
            sErr = "HH Error: " & oHH.ErrorMsg
            'Unable to set IP
            Return False
        Else
            Call Me.Log(LogEntryType.InfoVerbose, "UpdateHost Result: " & sResult)

            hi.IsDirty = False

            ' Replies are matched by prefix: good followed by a space sets OK, and nochg sets
            ' Warning but still counts as posted. Any other reply marks the host Error and clears
            ' UpdateEnabled.
            If sResult.StartsWith("good ") Then
                hi.LastPostedIP = CurrentIP
                hi.LastPostedDT = Date.Now
                hi.Status = HostStatusEnum.OK
                hi.StatusMsg = ""
                hi.IsDirty = False

                Me.Log(LogEntryType.Info, hi.Hostname & " successfully updated")
            ElseIf sResult.StartsWith("nochg") Then
                hi.LastPostedIP = CurrentIP
                hi.LastPostedDT = Date.Now
                hi.Status = HostStatusEnum.Warning
                hi.StatusMsg = "Warning issued for update with no IP change"
                hi.IsDirty = False

                Me.Log(LogEntryType.Warning, hi.Hostname & " updated - no change - warning issued")
            Else
                hi.LastPostedIP = ""
                hi.Status = HostStatusEnum.Error
                hi.UpdateEnabled = False

                ' Error codes are compared whole after ToLower, so case doesn't matter. Example:
                ' dnserr 1234 matches no case, passes the prefix check and becomes DNS Error.
                ' Packet ID: 1234.
                Select Case sResult.ToLower
                    Case "badsys"
                        hi.StatusMsg = "Invalid System Specified"
                    Case "badagent"
                        hi.StatusMsg = "Invalid or Blocked User Agent"
                    Case "badauth"
                        hi.StatusMsg = "Authentication Failed"
                    Case "!donator"
                        hi.StatusMsg = "Invalid Operation.  (Not a donor)"
                    Case "notfqdn"
                        hi.StatusMsg = "Hostname is not a fully qualified domain name"
                    Case "nohost"
                        hi.StatusMsg = "Hostname does not exist"
                    Case "!yours"
                        hi.StatusMsg = "Hostname found, but under a different user account"
                    Case "numhost"
                        hi.StatusMsg = "Too many or too few hosts found"
                    Case "abuse"
                        hi.StatusMsg = "Hostname blocked due to abuse of the system"
                    Case "911"
                        hi.StatusMsg = "SyreRio System Failure"
                    Case Else
                        If sResult.StartsWith("dnserr") Then
                            sResult = sResult.Replace("dnserr", "").Trim
                            hi.StatusMsg = "DNS Error.  Packet ID: " & sResult
                        Else
                            hi.StatusMsg = "Unknown Error: " & sResult
                        End If
                End Select

                Log(LogEntryType.Error, hi.Hostname & " update error: " & hi.StatusMsg)
                ' The host name is prefixed so that UpdateFailed can name the host that failed.
                sErr = hi.Hostname & ": " & hi.StatusMsg
                Return False
            End If

            ' Both good and nochg count as success, so the pass moves on to the next host.
            Return True
        End If
    End Function

    '-----------------------------------------------------------------------------------------------
    '                  Properties
    '-----------------------------------------------------------------------------------------------
    Public ReadOnly Property CurrentIP() As String
        Get
            Return m_CurrentIP
        End Get
    End Property
    Public ReadOnly Property LastError() As String
        Get
            Return m_LastError
        End Get
    End Property
    Public ReadOnly Property AppSettings() As AppSettings
        Get
            Return m_AppSettings
        End Get
    End Property
    ''' <summary>
    ''' Returns the live Settings object; a caller that changes it must call SaveSettings for the
    ''' change to reach the file and the service.
    ''' </summary>
    Public ReadOnly Property Settings() As Settings
        Get
            Return m_Settings
        End Get
    End Property
    ''' <summary>
    ''' Hands out the shared list itself, which Log and ClearLog change under a lock on it.
    ''' </summary>
    Public ReadOnly Property LogEntries() As ArrayList
        Get
            Return m_LogEntries
        End Get
    End Property


    '-----------------------------------------------------------------------------------------------
    '                  Logging
    '-----------------------------------------------------------------------------------------------
    Public Function IsServiceRunning() As Boolean
        ' Any failure to reach the service, such as no service of that name, counts as not
        ' running; only the Running state counts, so a service that is starting or paused doesn't.
        Try
            Dim s As New ServiceProcess.ServiceController("SyreRioUpdaterSvc")
            Return (s.Status = ServiceProcess.ServiceControllerStatus.Running)
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The service always polls, and a desktop instance polls only while the service isn't running,
    ''' so the two processes don't both post updates while the service runs.
    ''' </summary>
    Private Function IsResponsible() As Boolean
        If m_IsService Then
            Return True
        Else
            If Me.IsServiceRunning = False Then
                Return True
            Else
                Return False
            End If
        End If
    End Function
    ''' <summary>
    ''' LogLevel 0 or below turns off all logging, and level 1 (significant events only) drops the
    ''' verbose trace entries. LogEvent is raised on the calling thread, which may be a worker
    ''' thread, so handlers that touch controls must marshal.
    ''' </summary>
    Private Sub Log(ByVal eType As LogEntryType, ByVal sMsg As String)
        'Return if not logging is set
        If Me.Settings.LogLevel <= 0 Then Exit Sub

        'Create log if not exist
        If m_Log Is Nothing Then
            ' The log file sits in the same shared data folder as the settings file.
            Dim sLogFile As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
            sLogFile = Path.Combine(sLogFile, "SyreRioUpdater\Log.txt")

            m_Log = New Log(sLogFile, m_Settings.LogPurgeSize)
        End If

        'Check warning level
        If eType = LogEntryType.InfoVerbose Then
            If Me.Settings.LogLevel = 1 Then Exit Sub
        End If

        ' The workers and the UI thread log at once; the history and the file take one at a time.
        SyncLock m_LogEntries
            'Log Message to history
            m_LogEntries.Add(New LogEntry(eType, Date.Now, sMsg))

            'Write to log file
            m_Log.WriteToTextLog(eType, sMsg)
        End SyncLock

        'Raise Log Event
        RaiseEvent LogEvent(eType, sMsg)
    End Sub
    ''' <summary>
    ''' Only the in-memory history is cleared; the log file is left as is.
    ''' </summary>
    Public Sub ClearLog()
        SyncLock m_LogEntries
            m_LogEntries.Clear()
        End SyncLock
    End Sub

    '-----------------------------------------------------------------------------------------------
    '                  GetState
    '-----------------------------------------------------------------------------------------------    
    Public Sub GetState(ByRef eStatus As HostStatusEnum, ByRef sInfo() As String)
        ' Starts at OK and keeps the highest status value among hosts, so the result relies on
        ' HostStatusEnum's values rising with severity.
        eStatus = HostStatusEnum.OK
        Dim aList As New ArrayList
        For Each h As HostInfo In m_Settings.Hosts
            If h.Status > eStatus Then eStatus = h.Status
            ' Only hosts with a message are listed, each as hostname: message.
            If h.StatusMsg.Length > 0 Then
                aList.Add(h.Hostname & ": " & h.StatusMsg)
            End If
        Next

        ' A failed web call in the latest detection or update forces Error even when every host is
        ' OK.
        If m_HHErr = True Then
            eStatus = HostStatusEnum.Error
            aList.Add("One or more errors occured while connecting to the internet.  Please check your settings and ensure you have a working internet connection.")
        End If

        sInfo = aList.ToArray(GetType(String))
    End Sub
End Class
