''' <summary>
''' Dialog that lets the user pick a colour and, unless colour-only mode is set, an ACI number from
''' 1 to 255. The caller sets moda_just_col and optionally cci_vala before the form loads, then
''' reads cci_vala after it closes. Clicking any of the 22 swatch labels copies the swatch's colour
''' into dsc_lab and the number in its text into scii_lab. The user can also open a colour dialog
''' from dsc_lab or type a number through scii_lab. OK validates and stores the result in cci_vala,
''' Cancel stores -1, and the picked colour stays in dsc_lab.BackColor.
''' </summary>
Friend Class cci


    ''' <summary>
    ''' When True before Load, the ACI controls are hidden and OK skips the range check.
    ''' </summary>
    Friend moda_just_col As Boolean = False
    ''' <summary>
    ''' Serves as both input and result. On load it is shown in scii_lab, after OK it holds the
    ''' accepted ACI or 99 in colour-only mode, and after Cancel it holds -1.
    ''' </summary>
    Friend cci_vala As Integer = -1

    Private Sub cci_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each swatch label is passed through get_contrast_lab_colourr and the returned label is
        ' stored back into the same field.
        lb_1 = get_contrast_lab_colourr(lb_1)
        lb_2 = get_contrast_lab_colourr(lb_2)
        lb_3 = get_contrast_lab_colourr(lb_3)
        lb_4 = get_contrast_lab_colourr(lb_4)
        lb_5 = get_contrast_lab_colourr(lb_5)
        lb_6 = get_contrast_lab_colourr(lb_6)
        lb_7 = get_contrast_lab_colourr(lb_7)
        lb_8 = get_contrast_lab_colourr(lb_8)
        lb_9 = get_contrast_lab_colourr(lb_9)
        lb_10 = get_contrast_lab_colourr(lb_10)
        lb_11 = get_contrast_lab_colourr(lb_11)
        lb_12 = get_contrast_lab_colourr(lb_12)
        lb_13 = get_contrast_lab_colourr(lb_13)
        lb_14 = get_contrast_lab_colourr(lb_14)
        lb_15 = get_contrast_lab_colourr(lb_15)
        lb_16 = get_contrast_lab_colourr(lb_16)
        lb_17 = get_contrast_lab_colourr(lb_17)
        lb_18 = get_contrast_lab_colourr(lb_18)
        lb_19 = get_contrast_lab_colourr(lb_19)
        lb_20 = get_contrast_lab_colourr(lb_20)
        lb_21 = get_contrast_lab_colourr(lb_21)
        lb_22 = get_contrast_lab_colourr(lb_22)
        ' With the default of -1, pressing OK before choosing a value fails the 1-255 check, so
        ' the user must pick or type one first.
        scii_lab.Text = cci_vala
        If moda_just_col = False Then
            Me.Text = "Select  Colour and ACI"
        Else
            scii_lab.Visible = False
            scii_tb_lab.Visible = False
            Me.Text = "Select  Colour"
        End If
        ' dsc_lab is processed after the swatches so the preview label gets the same treatment.
        dsc_lab = get_contrast_lab_colourr(dsc_lab)

    End Sub
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_1.Click
        sortitmon(sender)
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If moda_just_col = False Then
            ' Val turns non-numeric text into 0, so "abc", "0" and "300" are all rejected, while
            ' "7" is accepted.
            If Val(scii_lab.Text) <= 0 Or Val(scii_lab.Text) > 255 Then
                MsgBox("ACI value must be in the range of 1-255", MsgBoxStyle.Exclamation, "Error")
                Exit Sub
            Else
                cci_vala = Val(scii_lab.Text)
            End If
        Else
            ' In colour-only mode the typed value is ignored and 99 is stored, so the caller can
            ' tell this case apart from Cancel (-1).
            cci_vala = 99
        End If
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' -1 tells the caller that nothing was chosen.
        cci_vala = -1
        Me.Close()
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_2.Click
        sortitmon(sender)
    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_3.Click
        sortitmon(sender)
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_4.Click
        sortitmon(sender)
    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_5.Click
        sortitmon(sender)
    End Sub
    ''' <summary>
    ''' Shared by all 22 swatch handlers. A swatch's text is read as its ACI number, and its back
    ''' colour becomes the preview colour.
    ''' </summary>
    Private Sub sortitmon(ByVal vb As Label)
        ' Round-tripping through Val normalises the text, so leading digits are kept and text
        ' without a number becomes "0".
        scii_lab.Text = Val(vb.Text).ToString
        dsc_lab.BackColor = vb.BackColor
        ' Reapplied on every pick because the preview's back colour has just changed.
        dsc_lab = get_contrast_lab_colourr(dsc_lab)
    End Sub

    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_6.Click
        sortitmon(sender)
    End Sub

    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_7.Click
        sortitmon(sender)
    End Sub

    Private Sub Label8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_8.Click
        sortitmon(sender)
    End Sub

    Private Sub Label14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_9.Click
        sortitmon(sender)
    End Sub

    Private Sub Label13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_10.Click
        sortitmon(sender)
    End Sub

    Private Sub Label12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_11.Click
        sortitmon(sender)
    End Sub

    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_12.Click
        sortitmon(sender)
    End Sub

    Private Sub Label11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_13.Click
        sortitmon(sender)
    End Sub

    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_14.Click
        sortitmon(sender)
    End Sub

    Private Sub Label21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_15.Click
        sortitmon(sender)
    End Sub

    Private Sub Label18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_16.Click
        sortitmon(sender)
    End Sub

    Private Sub Label20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_17.Click
        sortitmon(sender)
    End Sub

    Private Sub Label17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_18.Click
        sortitmon(sender)
    End Sub

    Private Sub Label19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_19.Click
        sortitmon(sender)
    End Sub

    Private Sub Label16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_20.Click
        sortitmon(sender)
    End Sub

    Private Sub Label15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_21.Click
        sortitmon(sender)
    End Sub

    Private Sub Label22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_22.Click
        sortitmon(sender)
    End Sub

    Private Sub dsc_lab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dsc_lab.Click
        ' The dialog is seeded with the current preview colour. A colour chosen here does not
        ' change scii_lab, so the colour and the ACI number can differ.
        cd.Color = dsc_lab.BackColor
        ' If the dialog is cancelled, the preview is left unchanged.
        If cd.ShowDialog = Windows.Forms.DialogResult.OK Then
            dsc_lab.BackColor = cd.Color
            dsc_lab = get_contrast_lab_colourr(dsc_lab)
        End If
    End Sub

    Private Sub Label44_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label44.Click
        ' Opens the help entry keyed "laycol_sel".
        helpme("laycol_sel")
    End Sub

    Private Sub scii_lab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles scii_lab.Click
        Dim strr As String = do_remote_valar("Enter Value for ACI", 1, 1, "", 0)
        ' An empty reply leaves the current ACI text unchanged.
        If strr = "" Then Exit Sub
        ' Non-numeric input becomes 0 here, and OK then rejects it.
        scii_lab.Text = Val(strr)
    End Sub
End Class
