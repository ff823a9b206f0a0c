''' <summary>
''' Dialog that edits a 0 to 15 value through a drop-down and four bit checkboxes kept in step. The
''' value is read from and returned to FormLorriRel_Main.
''' </summary>
Public Class XtraFuncIfOver
    ''' <summary>
    ''' Holds the value being edited. The checkboxes and drop-down both update it, and it is copied
    ''' back to the main window only when OK is pressed.
    ''' </summary>
    Private tmpValue As Integer
    Private CheckClick As Boolean = False
    ''' <summary>
    ''' True only inside DisplayCheck. The four checkbox handlers test it so that programmatic check
    ''' changes do not loop back through MakeValue.
    ''' </summary>
    Private Changing As Boolean = False

    Private Sub XtraFunc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tmpValue = FormLorriRel_Main.InnerValue
        ' Assigning the index raises cbValue_SelectedIndexChanged, which sets the checkboxes. Item
        ' n of the list must read as n, and a value with no matching index throws.
        cbValue.SelectedIndex = tmpValue
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' RtnButtonOK tells the main window to take InnerValue; Cancel sets RtnButtonCancel and leaves
        ' InnerValue unchanged.
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        ' Val parses the selected item's text, so an item reading 12 gives 12.
        FormLorriRel_Main.InnerValue = Val(cbValue.SelectedItem.ToString())
        Me.Close()
    End Sub

    '***************************************************************************
    'DisplayCheck
    '***************************************************************************
    Private Sub DisplayCheck()
        Changing = True
        ' A nonzero And result is treated as True. A value of 5, for instance, checks chk0 (1) and
        ' chk2 (4) and leaves chk1 and chk3 clear.
        If (tmpValue And 1) Then
            chk0.Checked = True
        Else
            chk0.Checked = False
        End If
        If (tmpValue And 2) Then
            chk1.Checked = True
        Else
            chk1.Checked = False
        End If
        If (tmpValue And 4) Then
            chk2.Checked = True
        Else
            chk2.Checked = False
        End If
        If (tmpValue And 8) Then
            chk3.Checked = True
        Else
            chk3.Checked = False
        End If
        Changing = False
    End Sub

    '***************************************************************************
    'MakeValue
    '***************************************************************************
    Private Sub MakeValue()
        Dim WidthSum As Integer = 0

        ' Adds 8, 4, 2 and 1 for each checked box, so chk2 and chk1 checked give 4 + 2 = 6.
        WidthSum = IIf(chk3.Checked, 8, 0) + IIf(chk2.Checked, 4, 0) + IIf(chk1.Checked, 2, 0) + IIf(chk0.Checked, 1, 0)
        tmpValue = WidthSum
        ' Setting the index triggers cbValue_SelectedIndexChanged and a DisplayCheck that rewrites
        ' the same states, and Changing keeps the checkbox handlers out during that pass.
        cbValue.SelectedIndex = tmpValue
    End Sub

    '***************************************************************************
    'Events
    '***************************************************************************
    Private Sub cbValue_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbValue.SelectedIndexChanged
        ' Handles both user selections and indexes set by Load or MakeValue, keeping tmpValue tied
        ' to the shown item.
        tmpValue = Val(cbValue.SelectedItem.ToString())
        DisplayCheck()
    End Sub

    Private Sub chk0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk0.CheckedChanged
        ' Changes written by DisplayCheck exit here, so MakeValue runs only for user clicks.
        If Changing Then
            Exit Sub
        End If
        MakeValue()
    End Sub

    Private Sub chk1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk1.CheckedChanged
        If Changing Then
            Exit Sub
        End If
        MakeValue()
    End Sub

    Private Sub chk2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2.CheckedChanged
        If Changing Then
            Exit Sub
        End If
        MakeValue()
    End Sub

    Private Sub chk3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk3.CheckedChanged
        If Changing Then
            Exit Sub
        End If
        MakeValue()
    End Sub

End Class
