''' <summary>
''' A dialog where one of five buttons picks a shape number. Load highlights the button matching the
''' current shapa in yellow. Any click stores its number in shapa, sets axiom_return_status to 0 and
''' closes the form, so shapa and the status can be read after closing.
''' </summary>
Class axom_tree_shape
    ''' <summary>
    ''' Closing without a click leaves -1.
    ''' </summary>
    Friend axiom_return_status As Short = -1
    
    ''' <summary>
    ''' Holds -1 or 1 to 5; other values leave every button white.
    ''' </summary>
    Friend shapa as short = -1
    
    Private Sub clr_baks()
    ima_1_but.BackColor = Color.White
    ima_2_but.BackColor = Color.White
    ima_3_but.BackColor = Color.White
    ima_5_but.BackColor = Color.White
    ima_6_but.BackColor = Color.White
    end sub
    
    Private sub seta()
    ' Clearing first leaves at most one button yellow.
    clr_baks
    if shapa = 1 then ima_1_but.BackColor = Color.Yellow 
    if shapa = 2 then ima_2_but.BackColor = Color.Yellow 
    if shapa = 3 then ima_3_but.BackColor = Color.Yellow 
    ' Numbers 4 and 5 map to ima_5_but and ima_6_but.
    if shapa = 4 then ima_5_but.BackColor = Color.Yellow 
    if shapa = 5 then ima_6_but.BackColor = Color.Yellow 
    end sub
    
    Private Sub axom_tree_shape_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    seta
    End Sub
    

    Private Sub ima_1_but_Click(sender As Object, e As EventArgs) Handles ima_1_but.Click
    shapa = 1 
    seta
    axiom_return_status = 0
    Close()
    End Sub


    Private Sub ima_2_but_Click(sender As Object, e As EventArgs) Handles ima_2_but.Click
    shapa = 2
    seta
    axiom_return_status = 0
    Close()            
    End Sub

    Private Sub ima_3_but_Click(sender As Object, e As EventArgs) Handles ima_3_but.Click
    shapa = 3
    seta
    axiom_return_status = 0
    Close()
    End Sub

    Private Sub ima_5_but_Click(sender As Object, e As EventArgs) Handles ima_5_but.Click
    shapa = 4
    seta
        axiom_return_status = 0
        Close()
    End Sub

    ''' <summary>
    ''' Despite its name, this handles ima_6_but.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles ima_6_but.Click
    shapa = 5
        seta
        axiom_return_status = 0
        Close()
    End Sub
End Class
