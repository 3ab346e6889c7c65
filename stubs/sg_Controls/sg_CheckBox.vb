' Stand-in for sg_Controls.sg_CheckBox, the maker's check box: a CheckBox with the aa properties
' the designers set.
Namespace sg_Controls
    Public Class sg_CheckBox
        Inherits CheckBox

        Public Property aaAcceptNextControl As Boolean
        Public Property aaEnterNextControl As Boolean

        Public Property aaChecked As Boolean
            Get
                Return Checked
            End Get
            Set(ByVal value As Boolean)
                Checked = value
            End Set
        End Property

        Public Property aaLabel As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property
    End Class
End Namespace
