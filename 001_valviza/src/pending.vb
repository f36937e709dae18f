' Shells of the procedures and dialogs that the first commit calls but does not hold.
' Each shell is replaced by real code where its siblings live, and this file goes once empty.
Partial Module main_modw
    Friend Function edit_a_stringy(allow_cr As Boolean, col As Integer, text As String, title As String, schar As Short, allow_empty As Boolean, multiline As Boolean) As String
        Throw New NotImplementedException("edit_a_stringy")
    End Function

    Friend Sub loadup_cb_fieldyy(site As Boolean, idf As Integer, currline As String, controldata As String)
        Throw New NotImplementedException("loadup_cb_fieldyy")
    End Sub

    Friend Function return_cb_fieldy_as_textline_for_sitefield() As String
        Throw New NotImplementedException("return_cb_fieldy_as_textline_for_sitefield")
    End Function

End Module

Partial Class Form1
    Friend Function edit_the_fieldy(field As Integer) As Boolean
        Throw New NotImplementedException("edit_the_fieldy")
    End Function


    Friend Sub open_photo_selector()
        Throw New NotImplementedException("open_photo_selector")
    End Sub

    Friend Sub dsp_list_screenn()
        Throw New NotImplementedException("dsp_list_screenn")
    End Sub

End Class

Partial Class axon
    Friend Sub do_xyz_menu()
        Throw New NotImplementedException("do_xyz_menu")
    End Sub

    Friend Sub dsp_xyz_list()
        Throw New NotImplementedException("dsp_xyz_list")
    End Sub

    Friend Function return_cb_fieldy(idf As Integer) As String
        Throw New NotImplementedException("return_cb_fieldy")
    End Function

    Friend Sub load_reset_xyz()
        Throw New NotImplementedException("load_reset_xyz")
    End Sub

    Friend Sub do_sel_one_exit()
        Throw New NotImplementedException("do_sel_one_exit")
    End Sub

End Class

Friend Class axomedit
    Inherits Form
    Friend atb_tb As New TextBox
    Friend New_kodee, Spec_chaz As Short
    Friend Allow_nothingg, Allow_multiLine, Allow_dropdownn As Boolean
    Friend Idf_index As Integer
    Friend axiom_return_status As Integer
End Class

