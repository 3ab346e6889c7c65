' Stand-in for sg_Controls.sg_DateTimePicker, the maker's captioned date box: a label and a
' DateTimePicker (dd/MM/yyyy); aaValue is the date.
Namespace sg_Controls
    Public Class sg_DateTimePicker
        Inherits sg_LabelBox

        Private WithEvents dtp As New DateTimePicker With {.Dock = DockStyle.Fill, .Format = DateTimePickerFormat.Custom, .CustomFormat = "dd/MM/yyyy"}

        Public Property aaVisibleText As Boolean = True
        Public Property aaSeSelectionRange As SelectionRange

        Public Sub New()
            Box = dtp
            Controls.Add(dtp)
            Controls.Add(lbl)
            Size = New Size(200, 24)
        End Sub

        Public Property aaValue As Date
            Get
                Return dtp.Value
            End Get
            Set(ByVal value As Date)
                dtp.Value = If(value < DateTimePicker.MinimumDateTime, DateTimePicker.MinimumDateTime, value)
            End Set
        End Property


        Private Sub dtp_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dtp.KeyDown
            EnterMovesOn(e)
        End Sub
    End Class
End Namespace
