' STAND-IN: not the Janus grid. Only the event arguments that the FormattingRow handlers of
' ucHome and ucLog take: a row whose cells have a Text and an Image.

Imports System.Drawing

Namespace Windows.GridEX

    Public Class GridEXCell
        Public Property Text() As String = ""
        Public Property Image() As Image
    End Class

    Public Class GridEXRow
        Private m_Cells() As GridEXCell

        Public Sub New(ByVal cells() As GridEXCell)
            m_Cells = cells
        End Sub

        Public ReadOnly Property Cells() As GridEXCell()
            Get
                Return m_Cells
            End Get
        End Property
    End Class

    Public Class RowLoadEventArgs
        Inherits EventArgs

        Private m_Row As GridEXRow

        Public Sub New(ByVal row As GridEXRow)
            m_Row = row
        End Sub

        Public ReadOnly Property Row() As GridEXRow
            Get
                Return m_Row
            End Get
        End Property
    End Class

End Namespace
