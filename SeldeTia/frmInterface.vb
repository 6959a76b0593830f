''' <summary>
''' Lets the user pick which network adapter's address is used. On load it lists the adapters from
''' NetworkInterfaces.GetAdapters by MAC, address and description, and selects the row whose MAC
''' matches MACAddress. OK writes the selected row's MAC back, or an empty string when no row is
''' selected.
''' </summary>
Public Class frmInterface

    Private m_MACAddress As String = ""

    ''' <summary>
    ''' The MAC address of the adapter whose address is used; empty means the first adapter.
    ''' </summary>
    Public Property MACAddress() As String
        Get
            Return m_MACAddress
        End Get
        Set(ByVal Value As String)
            m_MACAddress = Value
        End Set
    End Property

    Private Sub frmInterface_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lvwAdapters.Items.Clear()
        For Each ai As AdapterInfo In NetworkInterfaces.GetAdapters
            Dim lvi As ListViewItem = lvwAdapters.Items.Add(ai.GetMAC)
            lvi.SubItems.Add(ai.IpAddressList)
            lvi.SubItems.Add(ai.Description)
            ' The comparison is exact and case-sensitive on GetMAC's dash-separated text, so a
            ' stored MAC in another format or case selects no row.
            lvi.Selected = (ai.GetMAC = m_MACAddress)
        Next
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If lvwAdapters.SelectedItems.Count > 0 Then
            ' An item's own text is its MAC column, because each item was added with GetMAC as its
            ' text.
            m_MACAddress = lvwAdapters.SelectedItems(0).Text
        Else
            m_MACAddress = ""
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
