''' <summary>
''' Keeps a 0–15 value in step between the cbValue list and four check boxes, chk0–chk3, weighted 1,
''' 2, 4 and 8, starting from FormLorriRel_Main.InnerValue. Choosing a list entry redraws the boxes
''' through DisplayCheck, and ticking a box sums the weights in MakeValue, which reselects the list
''' entry. OK stores the chosen entry in InnerValue.
''' </summary>
Public Class XtraFuncIfUnder

    Private tmpValue As Integer
    Private CheckClick As Boolean = False
    ''' <summary>
    ''' This flag is set only while DisplayCheck writes the boxes, so their CheckedChanged handlers
    ''' skip MakeValue instead of reselecting the list mid-update.
    ''' </summary>
    Private Changing As Boolean = False

    Private Sub XtraFunc_Load(sender As Object, e As EventArgs) Handles Me.Load
        tmpValue = FormLorriRel_Main.InnerValue
        ' InnerValue is used directly as the list index, so it must lie within the list's range.
        ' The index change then runs cbValue_SelectedIndexChanged, which ticks the matching boxes.
        cbValue.SelectedIndex = tmpValue
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        FormLorriRel_Main.InnerValue = Val(cbValue.SelectedItem.ToString)
        Me.Close()
    End Sub

    Private Sub DisplayCheck()
        Changing = True

        ' Each box mirrors one bit. For example, 10 = 8 + 2 ticks chk3 and chk1 and clears chk2
        ' and chk0.
        If (tmpValue And 1) Then chk0.Checked = True Else chk0.Checked = False
        If (tmpValue And 2) Then chk1.Checked = True Else chk1.Checked = False
        If (tmpValue And 4) Then chk2.Checked = True Else chk2.Checked = False
        If (tmpValue And 8) Then chk3.Checked = True Else chk3.Checked = False

        Changing = False
    End Sub
    Private Sub MakeValue()
        Dim dat As Integer = 0
        dat = IIf(chk3.Checked, 8, 0) + _
              IIf(chk2.Checked, 4, 0) + _
              IIf(chk1.Checked, 2, 0) + _
              IIf(chk0.Checked, 1, 0)

        tmpValue = dat
        cbValue.SelectedIndex = tmpValue
    End Sub

    Private Sub cbValue_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbValue.SelectedIndexChanged
        tmpValue = Val(cbValue.SelectedItem.ToString)
        DisplayCheck()
    End Sub

    Private Sub chk0_CheckedChanged(sender As Object, e As EventArgs) Handles chk0.CheckedChanged
        If Changing Then Return
        MakeValue()
    End Sub

    Private Sub chk1_CheckedChanged(sender As Object, e As EventArgs) Handles chk1.CheckedChanged
        If Changing Then Return
        MakeValue()
    End Sub

    Private Sub chk2_CheckedChanged(sender As Object, e As EventArgs) Handles chk2.CheckedChanged
        If Changing Then Return
        MakeValue()
    End Sub

    Private Sub chk3_CheckedChanged(sender As Object, e As EventArgs) Handles chk3.CheckedChanged
        If Changing Then Return
        MakeValue()
    End Sub
End Class
