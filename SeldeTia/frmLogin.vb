Public Class frmLogin

    ''' <summary>
    ''' The fields start with the stored account; OK hands back what was typed.
    ''' </summary>
    Public Sub New(ByVal sUsername As String, ByVal sPassword As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        txtUsername.Text = sUsername
        txtPassword.Text = sPassword

    End Sub

    Public ReadOnly Property Username() As String
        Get
            Return txtUsername.Text
        End Get
    End Property

    Public ReadOnly Property Password() As String
        Get
            Return txtPassword.Text
        End Get
    End Property

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
