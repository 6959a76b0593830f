''' <summary>
''' Dialog whose properties pass straight through to its text boxes and number box. A caller fills
''' them before showing it and reads them back when the result is OK. Cancel closes with whatever
''' was typed still in the fields but with a Cancel result, which tells the caller to ignore them.
''' </summary>
Public Class frmIPCheck

    ''' <summary>
    ''' The page that shows the address; Pos is the zero-based number of the address on that page.
    ''' </summary>
    Public Property URL() As String
        Get
            Return txtURL.Text
        End Get
        Set(ByVal Value As String)
            txtURL.Text = Value
        End Set
    End Property

    Public Property Pos() As Integer
        Get
            Return CInt(nudPos.Value)
        End Get
        Set(ByVal Value As Integer)
            ' The number box throws ArgumentOutOfRangeException for a value outside its Minimum
            ' and Maximum. When read, its Decimal value is rounded to a whole number by CInt.
            nudPos.Value = Value
        End Set
    End Property

    Public Property Username() As String
        Get
            Return txtUsername.Text
        End Get
        Set(ByVal Value As String)
            txtUsername.Text = Value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return txtPassword.Text
        End Get
        Set(ByVal Value As String)
            txtPassword.Text = Value
        End Set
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
