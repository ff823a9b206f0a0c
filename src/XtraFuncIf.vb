''' <summary>
''' Edits InnerValue in two views kept in step: the cbValue list and four checkboxes for its low
''' bits, chk0=1 up to chk3=8. A list change reparses tmpValue and redraws the boxes. A box change
''' rebuilds tmpValue and reselects the list, which fires the list handler in turn. The Changing
''' flag stops that redraw from re-entering MakeValue.
''' </summary>
Public Class XtraFuncIf
    Private tmpValue As Integer
    Private CheckClick As Boolean = False
    Private Changing As Boolean = False

    Private Sub XtraFunc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' tmpValue is a working copy; InnerValue is written back only on OK.
        tmpValue = FormLorriRel_Main.InnerValue
        ' Setting the index raises SelectedIndexChanged, which first draws the checkboxes; for
        ' example, a value of 5 ticks chk0 and chk2.
        cbValue.SelectedIndex = tmpValue
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        FormLorriRel_Main.InnerValue = Val(cbValue.SelectedItem.ToString())
        Me.Close()
    End Sub
    Private Sub DisplayCheck()
        Changing = True ' チェックボックス操作、コンボボックス変更を排他制御用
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
        Changing = False
    End Sub
    Private Sub MakeValue()
        Dim iValue As Integer = 0
        ' Example: with 5 shown, ticking chk3 gives 8+0+0+1 plus the chk2 bit 4, so 8+4+0+1 = 13.
        iValue = IIf(chk3.Checked, 8, 0) + IIf(chk2.Checked, 4, 0) + IIf(chk1.Checked, 2, 0) + IIf(chk0.Checked, 1, 0)
        tmpValue = iValue
        ' This raises cbValue_SelectedIndexChanged, which reparses 13 from the item text and
        ' redraws the boxes while Changing is set.
        cbValue.SelectedIndex = tmpValue
    End Sub
    Private Sub cbValue_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbValue.SelectedIndexChanged
        tmpValue = Val(cbValue.SelectedItem.ToString())
        DisplayCheck()
    End Sub
    Private Sub chk0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk0.CheckedChanged
        ' Skips the rebuild while DisplayCheck sets the boxes; otherwise each box it changes would
        ' recompute the value from a half-updated set.
        If Not Changing Then
            MakeValue()
        End If
    End Sub
    Private Sub chk1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk1.CheckedChanged
        If Not Changing Then
            MakeValue()
        End If
    End Sub
    Private Sub chk2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2.CheckedChanged
        If Not Changing Then
            MakeValue()
        End If
    End Sub
    Private Sub chk3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk3.CheckedChanged
        If Not Changing Then
            MakeValue()
        End If
    End Sub
End Class
