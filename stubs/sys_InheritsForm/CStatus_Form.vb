' Replacement for sys_InheritsForm.CStatus_Form, the maker's form states.
Namespace sys_InheritsForm
    Public Class CStatus_Form
        Public Enum Status_Form
            New_Form
            Edit_Form
            ReadOnly_Form
            Save_Form
        End Enum
    End Class
End Namespace
