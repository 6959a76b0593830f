' STAND-IN: not the Janus UI controls, which no registry serves. Only the members that
' SyreRio's designers use: a container that shows its Text as a header, drawn plain or with a line
' along the top.

Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace Windows.EditControls

    Public Enum FrameStyle
        None = 0
        Top = 1
    End Enum

    Public Class UIGroupBox
        Inherits Panel
        Implements ISupportInitialize

        Private m_FrameStyle As FrameStyle = FrameStyle.None
        Private m_UseThemes As Boolean = True

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property FrameStyle() As FrameStyle
            Get
                Return m_FrameStyle
            End Get
            Set(ByVal Value As FrameStyle)
                m_FrameStyle = Value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Kept for the designers; this stand-in always draws plainly.
        ''' </summary>
        Public Property UseThemes() As Boolean
            Get
                Return m_UseThemes
            End Get
            Set(ByVal Value As Boolean)
                m_UseThemes = Value
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim sz As Size = TextRenderer.MeasureText(e.Graphics, Text, Font)
            If Text.Length > 0 Then
                TextRenderer.DrawText(e.Graphics, Text, Font, New Point(0, 0), ForeColor)
            End If
            If m_FrameStyle = FrameStyle.Top Then
                Dim y As Integer = sz.Height \ 2
                Using pen As New Pen(ForeColor)
                    e.Graphics.DrawLine(pen, If(Text.Length > 0, sz.Width + 2, 0), y, Width - 1, y)
                End Using
            End If
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
