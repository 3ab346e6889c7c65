' Part of the sg_Controls stand-in: what sg_TextBox, sg_ComboTwoCol and sg_DateTimePicker share, the
' caption before their box, the focus going into the box and Enter moving on to the next control.
Namespace sg_Controls
    Public Class sg_LabelBox
        Inherits UserControl

        Protected ReadOnly lbl As New Label With {.Dock = DockStyle.Left, .Width = 100, .TextAlign = ContentAlignment.MiddleLeft}
        ' The box beside the caption, which the subclass sets.
        Protected Box As Control

        Public Property aaAcceptNextControl As Boolean = True
        Public Property aaBorderLine As Boolean

        Public Property aaLabel As String
            Get
                Return lbl.Text
            End Get
            Set(ByVal value As String)
                lbl.Text = value
            End Set
        End Property

        Public Property aaLabelWidth As Integer
            Get
                Return lbl.Width
            End Get
            Set(ByVal value As Integer)
                lbl.Width = value
            End Set
        End Property

        Public Property aaForeColorLabel As Color
            Get
                Return lbl.ForeColor
            End Get
            Set(ByVal value As Color)
                lbl.ForeColor = value
            End Set
        End Property

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            Box.Focus()
        End Sub

        ''' <summary>Enter in the box moves on to the next control when aaAcceptNextControl is on.</summary>
        Protected Sub EnterMovesOn(ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Enter AndAlso aaAcceptNextControl AndAlso FindForm() IsNot Nothing Then
                e.SuppressKeyPress = True
                FindForm().SelectNextControl(Box, True, True, True, True)
            End If
        End Sub
    End Class
End Namespace
