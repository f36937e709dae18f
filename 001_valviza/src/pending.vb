' Shells of the procedures and dialogs that the first commit calls but does not hold.
' Each shell is replaced by real code where its siblings live, and this file goes once empty.
Partial Class Form1

    Friend Sub open_photo_selector()
        Throw New NotImplementedException("open_photo_selector")
    End Sub

End Class

