' Replacement for sys_InheritsForm.CStatus_Form, the maker's form states: every name the forms use.
Namespace sys_InheritsForm
    Public Class CStatus_Form
        Public Enum Status_Form
            AddNew
            Add_New
            New_Form
            Edit
            Edit_Form
            [ReadOnly]
            ReadOnly_Form
            View_Only
            Save
            Save_Form
            View_After_Add
        End Enum
    End Class
End Namespace
