' A user control that lists log entries in a list view, colour-coded by entry type, in one of two
' modes chosen by SetMode. In live mode, RefreshGrid takes the main frame manager's entry list and
' AppendToLog adds single rows. Both calls may come from other threads and are marshalled to the
' UI thread. In file mode, the Refresh button reads a log text file under the common application
' data folder into m_Entries. LoadData rebuilds the whole list from m_Entries, which both modes
' share.
Option Explicit On
Imports System.IO
Public Class ucLog

    Private m_MF As MainFrame          'mainframe ref
    ''' <summary>
    ''' Starts as live until SetMode is called; the mode decides whether Clear and RefreshGrid go to
    ''' the manager or act only on m_Entries.
    ''' </summary>
    Private m_IsLive As Boolean = True
    ''' <summary>
    ''' Stays Nothing until RefreshGrid or a file read fills it, and LoadData shows an empty list in
    ''' that case.
    ''' </summary>
    Private m_Entries As ArrayList
    Public Sub New(ByVal mf As MainFrame)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        m_MF = mf
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub SetMode(ByVal bIsLive As Boolean)
        m_IsLive = bIsLive
        If m_IsLive Then
            lblNote.Text = "NOTE:  Real-time logging is currently active.  Refreshing the log is not necessary as information is logged in real time."
            cmdRefresh.Enabled = False
        Else
            lblNote.Text = "NOTE:  Real-time logging is not available while the updater service is running.  Please click the ""Refresh"" button to update the display."
            cmdRefresh.Enabled = True
        End If
    End Sub


    Private Sub ucLog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = Color.White
        LoadData()
    End Sub

    Private Sub GridEX1_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs)
    End Sub

    Delegate Sub RefreshGridCallback()
    Public Sub RefreshGrid()

        ' Invoke runs the call again on the UI thread and blocks the calling thread until it
        ' finishes.
        If Me.InvokeRequired Then
            Dim d As New RefreshGridCallback(AddressOf RefreshGrid)
            Me.Invoke(d)
            Exit Sub
        End If
        Try
            ' In file mode this does nothing, so the rows read from the file stay until the next
            ' Refresh.
            If m_IsLive Then
                m_Entries = m_MF.Manager.LogEntries
                LoadData()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        If m_IsLive Then
            ' Clears the manager's log first, so the reload that follows shows it empty.
            m_MF.Manager.ClearLog()
            RefreshGrid()

        Else
            ' In file mode only the in-memory list is emptied; the log file is left as it is.
            If m_Entries IsNot Nothing Then m_Entries.Clear()
            LoadData()

        End If
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Try
            ' Clearing first keeps a repeated Refresh from doubling the rows; an error when
            ' m_Entries is still Nothing is ignored.
            m_Entries.Clear()
        Catch ex As Exception

        End Try
        Try
            Dim sFileName As String
            sFileName = Environment.GetFolderPath( _
                                Environment.SpecialFolder.CommonApplicationData)
            sFileName = Path.Combine(sFileName, "SyreRioUpdater\Log.txt")
            Dim lines() As String = System.IO.File.ReadAllLines(sFileName)
            If m_Entries Is Nothing Then
                m_Entries = New ArrayList
            End If
            For Each sLine As String In lines
                ' Each line must hold a type digit at offset 0, a 20-character date at offsets 4
                ' to 23, and the message from offset 27 on. A line that fails to parse, or a file
                ' that can't be read, exits through the Catch, which shows the entries read before
                ' it and the reason.
                Dim nType As Integer = CInt(sLine.Substring(0, 1))
                ' Substring(4, 20) covers characters 4 through 23, the 20-character date.
                Dim dMsgTime As Date = Date.Parse(sLine.Substring(4, 20))
                Dim sMsg As String = sLine.Substring(27)

                m_Entries.Add(New LogEntry(CType(nType, LogEntryType), dMsgTime, sMsg))

            Next

            LoadData()
        Catch ex As Exception
            ' Shows the entries parsed before the failing line.
            LoadData()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    Public Sub LoadData()
        Me.lvwMain.Items.Clear()
        If m_Entries Is Nothing Then Return
        For Each le As LogEntry In m_Entries
            Dim lvi As New ListViewItem()
            Me.lvwMain.Items.Add(lvi)
            lvi.Text = le.MsgTime.ToShortDateString
            lvi.SubItems.Add(le.MsgTime.ToLongTimeString)
            lvi.SubItems.Add(le.Message)

            ' Any other type keeps the list view's default colours.
            Select Case le.EntryType
                Case LogEntryType.Info
                    lvi.BackColor = Color.White
                Case LogEntryType.InfoVerbose
                    lvi.BackColor = Color.WhiteSmoke
                Case LogEntryType.Warning
                    lvi.BackColor = Color.Yellow
                Case LogEntryType.Error
                    lvi.BackColor = Color.Red
                    lvi.ForeColor = Color.White
            End Select
        Next


    End Sub
    Delegate Sub AppendToLogCallback(ByVal eType As LogEntryType, ByVal sMsg As String)


    Public Sub AppendToLog(ByVal eType As LogEntryType, ByVal sMsg As String)
        If Me.InvokeRequired Then
            Dim d As New AppendToLogCallback(AddressOf AppendToLog)
            Me.Invoke(d, New Object() {eType, sMsg})
            Exit Sub
        End If
        Dim lvi As New ListViewItem()
        Me.lvwMain.Items.Add(lvi)
        ' Uses the time of display, not a logged time, and the row is not added to m_Entries, so
        ' the next LoadData drops it.
        lvi.Text = Date.Now.ToShortDateString
        lvi.SubItems.Add(Date.Now.ToLongTimeString)
        lvi.SubItems.Add(sMsg)

        Select Case eType
            Case LogEntryType.Info
                lvi.BackColor = Color.White
            Case LogEntryType.InfoVerbose
                lvi.BackColor = Color.WhiteSmoke
            Case LogEntryType.Warning
                lvi.BackColor = Color.Yellow
            Case LogEntryType.Error
                lvi.BackColor = Color.Red
                lvi.ForeColor = Color.White
        End Select
        ' Scrolls so the newest row is visible.
        Me.lvwMain.Items(Me.lvwMain.Items.Count - 1).EnsureVisible()

    End Sub
End Class
