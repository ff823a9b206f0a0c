''' <summary>
''' Dialog that edits FormLorriRel_Main.InnerValue as a number from 0 to 15, shown both as the
''' cbValue list and as four check boxes weighted 1, 2, 4 and 8. The list index and the item's
''' number are treated as the same value. A list change rebuilds the boxes through DisplayCheck. A
''' box change rebuilds the number through MakeValue, which selects the matching item. OK saves the
''' selected number and Cancel leaves it unchanged.
''' </summary>
Public Class XtraFuncElse

    Private tmpValue As Integer
    Private CheckClick As Boolean = False
    ''' <summary>
    ''' True while DisplayCheck sets the boxes, so their CheckedChanged handlers do not call
    ''' MakeValue and feed back into the list.
    ''' </summary>
    Private changing As Boolean = False

    Private Sub XtraFunc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tmpValue = FormLorriRel_Main.InnerValue
        ' Setting the index raises SelectedIndexChanged, which fills the check boxes from the
        ' loaded value.
        cbValue.SelectedIndex = tmpValue
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        FormLorriRel_Main.InnerValue = Val(cbValue.SelectedItem.ToString)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each box shows one bit of tmpValue; for example, 5 (binary 0101) checks chk0 and chk2 and
    ''' clears chk1 and chk3.
    ''' </summary>
    Private Sub DisplayCheck()
        changing = True
        If (tmpValue And 1) <> 0 Then
            chk0.Checked = True
        Else
            chk0.Checked = False
        End If
        If (tmpValue And 2) <> 0 Then
            chk1.Checked = True
        Else
            chk1.Checked = False
        End If
        If (tmpValue And 4) <> 0 Then
            chk2.Checked = True
        Else
            chk2.Checked = False
        End If
        If (tmpValue And 8) <> 0 Then
            chk3.Checked = True
        Else
            chk3.Checked = False
        End If
        changing = False
    End Sub

    Private Sub MakeValue()
        Dim iTmp As Integer = 0
        ' Adds the weights of the checked boxes, so chk3 and chk0 alone give 8 + 1 = 9.
        iTmp = IIf(chk3.Checked, 8, 0) + _
                IIf(chk2.Checked, 4, 0) + _
                IIf(chk1.Checked, 2, 0) + _
                IIf(chk0.Checked, 1, 0)
        tmpValue = iTmp
        ' When the index differs, this raises SelectedIndexChanged, which rereads tmpValue and
        ' calls DisplayCheck. The boxes already match, and the changing flag stops a second
        ' MakeValue.
        cbValue.SelectedIndex = tmpValue
    End Sub

    Private Sub cbValue_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbValue.SelectedIndexChanged
        tmpValue = Val(cbValue.SelectedItem.ToString)
        DisplayCheck()
    End Sub

    Private Sub chk0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk0.CheckedChanged
        ' Skipped while DisplayCheck is setting the boxes.
        If changing = False Then MakeValue()
    End Sub

    Private Sub chk1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk1.CheckedChanged
        If changing = False Then MakeValue()
    End Sub

    Private Sub chk2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2.CheckedChanged
        If changing = False Then MakeValue()
    End Sub

    Private Sub chk3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk3.CheckedChanged
        If changing = False Then MakeValue()
    End Sub
End Class
