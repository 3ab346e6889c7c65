' Stand-in for sg_Sercurity, the sign-in and permission service, which is not rebuilt: it grants
' every right and leaves the captions as the designers set them.
Namespace sg_Sercurity
    Public Class sg_Sercurity
        Public Sub New()
        End Sub

        Public Sub New(ByVal User As String, ByVal Lang As String)
        End Sub

        Public Sub aaSet_Control(ByVal frm As Form, ByVal Lang As String)
        End Sub

        Public Sub aaSetPermission(ByVal frm As Form)
        End Sub
    End Class
End Namespace
