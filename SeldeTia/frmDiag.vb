Imports System.Reflection
Imports System.Text

Public Class frmDiag

    Private m_MF As MainFrame

    ' The report's words for each service and kind of log entry; a host status is shown by its name.
    Private Shared ReadOnly SystemNames() As String = {"Dynamic DNS", "Static DNS", "Custom DNS"}
    Private Shared ReadOnly EntryNames() As String = {"Info", "Verbose", "Warning", "Error"}

    Public Sub New(ByVal mf As MainFrame)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_MF = mf

    End Sub

    Private Sub frmDiag_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtReport.Text = BuildReport()
    End Sub

    ''' <summary>
    ''' The version, the settings without their passwords, the current address, each host's state
    ''' and the log entries of this run.
    ''' </summary>
    Private Function BuildReport() As String
        Dim mgr As SyreRioManager = m_MF.Manager
        Dim sb As New StringBuilder

        sb.AppendLine(mgr.AppSettings.SvcNameShort & " Updater - Version: " & Assembly.GetExecutingAssembly().GetName().Version.ToString)
        sb.AppendLine("Date: " & Date.Now.ToString)
        sb.AppendLine("Current IP: " & mgr.CurrentIP)
        sb.AppendLine()
        sb.AppendLine("Settings:")
        For Each pi As PropertyInfo In GetType(Settings).GetProperties()
            If pi.Name <> "Hosts" AndAlso Not pi.Name.Contains("Password") Then
                sb.AppendLine("  " & pi.Name & ": " & CStr(pi.GetValue(mgr.Settings, Nothing)))
            End If
        Next
        sb.AppendLine()
        sb.AppendLine("Hosts:")
        For Each hi As HostInfo In mgr.Settings.Hosts
            sb.AppendLine("  " & hi.Hostname & " (" & SystemNames(hi.System) & "): " & hi.Status.ToString & _
                          IIf(hi.StatusMsg.Length > 0, " - " & hi.StatusMsg, "").ToString & _
                          ", update " & IIf(hi.UpdateEnabled, "on", "off").ToString & _
                          ", last posted " & hi.LastPostedIP & " at " & hi.LastPostedDT.ToString)
        Next
        sb.AppendLine()
        sb.AppendLine("Log:")
        For Each le As LogEntry In mgr.LogEntries
            sb.AppendLine("  " & le.MsgTime.ToString & " [" & EntryNames(le.EntryType) & "] " & le.Message)
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Hands the report to the user's mail program, addressed to support.
    ''' </summary>
    Private Sub cmdSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSend.Click
        Dim sSubject As String = m_MF.Manager.AppSettings.SvcNameShort & " Updater Diagnostics"
        Process.Start("mailto:" & m_MF.Manager.AppSettings.SupportEmail & _
                      "?subject=" & Uri.EscapeDataString(sSubject) & _
                      "&body=" & Uri.EscapeDataString(txtReport.Text))
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
