' Stand-in for sg_Controls.sg_TextBox, the maker's captioned text box: a label and a TextBox. aaText
' is the plain text; with aaFormatThousands a number shows grouped with aaCustomFormat, but aaText
' still gives it back as a plain number ("1,234.5" reads "1234.5").
Namespace sg_Controls
    Public Class sg_TextBox
        Inherits sg_LabelBox

        Public Event aaKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Public Event aaTextChanged(ByVal sender As Object, ByVal e As EventArgs)

        Private WithEvents txt As New TextBox With {.Dock = DockStyle.Fill}

        Public Property aaCustomFormat As String = "##,##0.########"
        Public Property aaDecimalPoint As Boolean
        Public Property aaFormatThousands As Boolean
        Public Property aaLabelSize As Single = 10
        Public Property aaOnlyNumber As Boolean
        Public Property aaSelectAllFocus As Boolean
        Public Property aaVisibleText As Boolean = True

        Public Sub New()
            Box = txt
            Controls.Add(txt)
            Controls.Add(lbl)
            Size = New Size(200, 24)
        End Sub

        Public Property aaText As String
            Get
                If aaFormatThousands Then Return txt.Text.Replace(Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator, "")
                Return txt.Text
            End Get
            Set(ByVal value As String)
                txt.Text = Shown(value)
            End Set
        End Property

        Private Function Shown(ByVal s As String) As String
            If aaFormatThousands AndAlso IsNumeric(s) Then Return Format(CDec(s), aaCustomFormat)
            Return s
        End Function

        Public Property aaReadOnly As Boolean
            Get
                Return txt.ReadOnly
            End Get
            Set(ByVal value As Boolean)
                txt.ReadOnly = value
            End Set
        End Property


        Public Property aaForeColor As Color
            Get
                Return txt.ForeColor
            End Get
            Set(ByVal value As Color)
                txt.ForeColor = value
            End Set
        End Property

        Public Property aaFontText As Font
            Get
                Return txt.Font
            End Get
            Set(ByVal value As Font)
                txt.Font = value
            End Set
        End Property

        Public Property aaTextAlign As HorizontalAlignment
            Get
                Return txt.TextAlign
            End Get
            Set(ByVal value As HorizontalAlignment)
                txt.TextAlign = value
            End Set
        End Property

        Public Property aaMultiline As Boolean
            Get
                Return txt.Multiline
            End Get
            Set(ByVal value As Boolean)
                txt.Multiline = value
            End Set
        End Property

        Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txt.TextChanged
            RaiseEvent aaTextChanged(Me, e)
        End Sub

        Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txt.KeyDown
            RaiseEvent aaKeyDown(Me, e)
            ' Enter moves on to the next control, unless a handler already moved the focus.
            If Not aaMultiline AndAlso txt.Focused Then EnterMovesOn(e)
        End Sub

        Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt.KeyPress
            If aaOnlyNumber AndAlso Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso Not ".,-".Contains(e.KeyChar) Then e.Handled = True
        End Sub

        Private Sub txt_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txt.Enter
            If aaSelectAllFocus Then txt.SelectAll()
        End Sub

        Private Sub txt_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txt.Leave
            If aaFormatThousands Then txt.Text = Shown(aaText)
        End Sub
    End Class
End Namespace
