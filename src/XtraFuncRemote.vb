''' <summary>
''' Lets the user pick a remote-control key code from 0 to 8, either directly in the cbValue list or
''' by clicking an image of a remote together with the direction radio buttons and the A/B/C check
''' boxes. The list and the controls mirror each other. Each control handler computes a code with
''' IRkey and selects that index, and cbValue_SelectedIndexChanged sets the controls back from the
''' chosen item's value. Hits on the picture are found by IsButton, using the position saved on
''' MouseDown. The dialog reads its starting value from FormLorriRel_Main.InnerValue and, on OK,
''' writes back the chosen value and RtnButton.
''' </summary>
Public Class XtraFuncRemote
    Dim tmpValue As Integer
    Dim CheckClick As Boolean = False

#Region "constant"

    ''' <summary>
    ''' Codes returned by IsButton for the clickable regions of pbRemote; 0 means no region was hit.
    ''' </summary>
    Const Button_Up As Integer = 1
    Const Button_Down As Integer = 2
    Const Button_Left As Integer = 3
    Const Button_Right As Integer = 4
    Const Button_A As Integer = 5
    Const Button_B As Integer = 6
    Const Button_C As Integer = 7

    Const IR_POWER As Integer = 15 'power

    Const IR_P1 As Integer = 24
    Const IR_P2 As Integer = 18

    Const IR_1 As Integer = 0
    Const IR_2 As Integer = 1
    Const IR_3 As Integer = 2
    Const IR_4 As Integer = 3
    Const IR_5 As Integer = 4
    Const IR_6 As Integer = 5
    Const IR_7 As Integer = 6
    Const IR_8 As Integer = 7
    Const IR_9 As Integer = 8
    Const IR_0 As Integer = 9
    Const IR_STAR As Integer = 21
    Const IR_SHARP As Integer = 23

    Const IR_UP As Integer = 10
    Const IR_DOWN As Integer = 11
    Const IR_LEFT As Integer = 13
    Const IR_RIGHT As Integer = 12
    Const IR_STOP As Integer = 25

    Const IR_A As Integer = 14
    Const IR_B As Integer = 19
    Const IR_C As Integer = 16
    Const IR_D As Integer = 26
    Const IR_E As Integer = 17
    Const IR_F As Integer = 31
    Const IR_G As Integer = 22
    Const IR_UP2 As Integer = 20
    Const IR_DOWN2 As Integer = 30
    Const IR_LEFT2 As Integer = 27
    Const IR_RIGHT2 As Integer = 29
    Const IR_STOP2 As Integer = 28

#End Region

    Private Sub XtraFunc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The saved value is used as a list index, so it must lie within cbValue's item range.
        ' Selecting it runs cbValue_SelectedIndexChanged, which sets the radio buttons and check
        ' boxes to match. The round trip with btnOK_Click keeps the same selection only while the
        ' item at index n reads as n.
        tmpValue = FormLorriRel_Main.InnerValue
        cbValue.SelectedIndex = tmpValue
        ' IsButton's regions are fixed pixel coordinates inside this 250 by 175 area.
        pbRemote.Width = 250
        pbRemote.Height = 175
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' RtnButtonCancel marks cancel, and InnerValue keeps its old value.
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonCancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        FormLorriRel_Main.RtnButton = FormLorriRel_Main.RtnButtonOK
        ' Val reads the leading number of the item text, so the stored value is the item's number
        ' rather than its index.
        FormLorriRel_Main.InnerValue = Val(cbValue.SelectedItem.ToString)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the code of the region containing (x, y), in pbRemote client pixels, or 0. The
    ''' rectangles do not overlap, so at most one test matches. For example, (70, 55) lies only in
    ''' the up region and gives 1, while (100, 55) matches none and gives 0.
    ''' </summary>
    Private Function IsButton(ByVal x As Integer, ByVal y As Integer) As Integer
        Dim rtnValue As Integer = 0
        If x >= 63 And x <= 76 And y >= 49 And y <= 62 Then
            rtnValue = Button_Up
        End If

        If x >= 63 And x <= 76 And y >= 83 And y <= 95 Then
            rtnValue = Button_Down
        End If

        If x >= 45 And x <= 63 And y >= 65 And y <= 79 Then
            rtnValue = Button_Left
        End If

        If x >= 79 And x <= 93 And y >= 65 And y <= 79 Then
            rtnValue = Button_Right
        End If


        If x >= 132 And x <= 151 And y >= 77 And y <= 95 Then
            rtnValue = Button_A
        End If

        If x >= 158 And x <= 177 And y >= 63 And y <= 83 Then
            rtnValue = Button_B
        End If

        If x >= 186 And x <= 205 And y >= 57 And y <= 76 Then
            rtnValue = Button_C
        End If

        Return rtnValue

    End Function
    ''' <summary>
    ''' Position of the last mouse press on pbRemote. Click carries no coordinates, so
    ''' pbRemote_Click hit-tests this point instead.
    ''' </summary>
    Private CurrentX As Integer
    Private CurrentY As Integer

    Private Sub pbRemote_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbRemote.MouseMove
        ' The Integer from IsButton is converted to Boolean, so any nonzero code shows the hand
        ' cursor.
        If IsButton(e.X, e.Y) Then
            pbRemote.Cursor = Cursors.Hand
        Else
            pbRemote.Cursor = Cursors.Default
        End If

    End Sub

    Private Sub pbRemote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRemote.Click

        ' Arrows just select their radio button. A, B and C each clear the other two and toggle
        ' their own box, so clicking a checked one unchecks it. Every change raises that control's
        ' CheckedChanged handler, which updates cbValue.
        Select Case IsButton(CurrentX, CurrentY)
            Case Button_Up
                rbUp.Checked = True
            Case Button_Down
                rbDown.Checked = True
            Case Button_Left
                rbLeft.Checked = True
            Case Button_Right
                rbRight.Checked = True
            Case Button_A
                If CheckBoxB.Checked Then
                    CheckBoxB.Checked = False
                End If
                If CheckBoxC.Checked Then
                    CheckBoxC.Checked = False
                End If
                CheckBoxA.Checked = Not CheckBoxA.Checked
            Case Button_B
                If CheckBoxA.Checked = True Then
                    CheckBoxA.Checked = False
                End If
                If CheckBoxC.Checked = True Then
                    CheckBoxC.Checked = False
                End If
                CheckBoxB.Checked = Not CheckBoxB.Checked
            Case Button_C
                If CheckBoxA.Checked = True Then
                    CheckBoxA.Checked = False
                End If
                If CheckBoxB.Checked = True Then
                    CheckBoxB.Checked = False
                End If
                CheckBoxC.Checked = Not CheckBoxC.Checked

        End Select

    End Sub

    Private Sub pbRemote_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbRemote.MouseDown
        CurrentX = e.X
        CurrentY = e.Y
    End Sub


    ''' <summary>
    ''' A, B and C are exclusive; checking one here clears the others (unchecking clears nothing, so
    ''' that the box cleared here does not clear the one being checked).
    ''' </summary>
    Private Sub CheckBoxA_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxA.CheckedChanged

        If CheckBoxA.Checked And CheckBoxB.Checked = True Then CheckBoxB.Checked = False
        If CheckBoxA.Checked And CheckBoxC.Checked = True Then CheckBoxC.Checked = False

        ' Only a valid code moves the list; -1 leaves the current selection unchanged.
        If IRkey() >= 0 Then
            cbValue.SelectedIndex = IRkey()
        End If

    End Sub

    Private Sub CheckBoxB_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxB.CheckedChanged

        If CheckBoxB.Checked And CheckBoxA.Checked = True Then CheckBoxA.Checked = False
        If CheckBoxB.Checked And CheckBoxC.Checked = True Then CheckBoxC.Checked = False

        If IRkey() >= 0 Then
            cbValue.SelectedIndex = IRkey()
        End If

    End Sub

    Private Sub rbRelease_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbRelease.CheckedChanged
        ' This runs on both checking and unchecking release, so moving from release to any
        ' direction also clears A, B and C.
        CheckBoxA.Checked = False
        CheckBoxB.Checked = False
        CheckBoxC.Checked = False
        If IRkey() >= 0 Then
            cbValue.SelectedIndex = IRkey()
        End If
    End Sub

    ''' <summary>
    ''' Maps the controls to a code. A checked, or no box checked, gives up 1, down 2, left 3, right
    ''' 4. B checked gives 5 to 8 in the same order. Release with no box gives 0. Any other state,
    ''' such as C alone or release with A or B, gives -1. For example, B with rbLeft gives 7.
    ''' </summary>
    Private Function IRkey() As Integer
        Dim rtnValue As Integer = -1

        If CheckBoxA.Checked Then
            If rbUp.Checked Then rtnValue = 1
            If rbLeft.Checked Then rtnValue = 3
            If rbRight.Checked Then rtnValue = 4
            If rbDown.Checked Then rtnValue = 2
        End If

        If CheckBoxB.Checked Then
            If rbUp.Checked Then rtnValue = 5
            If rbLeft.Checked Then rtnValue = 7
            If rbRight.Checked Then rtnValue = 8
            If rbDown.Checked Then rtnValue = 6
        End If

        If CheckBoxA.Checked = False And CheckBoxB.Checked = False And CheckBoxC.Checked = False Then
            If rbUp.Checked Then rtnValue = 1
            If rbLeft.Checked Then rtnValue = 3
            If rbRight.Checked Then rtnValue = 4
            If rbDown.Checked Then rtnValue = 2
            If rbRelease.Checked Then rtnValue = 0

        End If

        Return rtnValue
    End Function

    Private Sub rbUp_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbUp.CheckedChanged
        If IRkey() >= 0 Then
            cbValue.SelectedIndex = IRkey()
        End If
    End Sub

    Private Sub rbDown_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbDown.CheckedChanged
        If IRkey() >= 0 Then
            cbValue.SelectedIndex = IRkey()
        End If
    End Sub

    Private Sub rbLeft_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbLeft.CheckedChanged
        If IRkey() >= 0 Then
            cbValue.SelectedIndex = IRkey()
        End If
    End Sub

    Private Sub rbRight_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbRight.CheckedChanged
        If IRkey() >= 0 Then
            cbValue.SelectedIndex = IRkey()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the A and B handlers, this one clears no other box. When C is the only box checked,
    ''' IRkey gives -1 and the list stays where it is.
    ''' </summary>
    Private Sub CheckBoxC_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxC.CheckedChanged

        If IRkey() >= 0 Then
            cbValue.SelectedIndex = IRkey()
        End If

    End Sub

    Private Sub cbValue_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbValue.SelectedIndexChanged
        ' Val reads the item's leading number, and values outside 0 to 8 change no control. Each
        ' write below raises that control's CheckedChanged handler. That handler may set
        ' SelectedIndex again and re-enter this method before the next write runs.
        Dim Key As Double = Val(cbValue.SelectedItem)
        Select Case Key
            Case 0
                rbRelease.Checked = True
                CheckBoxA.Checked = False
                CheckBoxB.Checked = False
                CheckBoxC.Checked = False

            Case 1
                rbUp.Checked = True
                CheckBoxA.Checked = False
                CheckBoxB.Checked = False
                CheckBoxC.Checked = False
            Case 2
                rbDown.Checked = True
                CheckBoxA.Checked = False
                CheckBoxB.Checked = False
                CheckBoxC.Checked = False
            Case 3
                rbLeft.Checked = True
                CheckBoxA.Checked = False
                CheckBoxB.Checked = False
                CheckBoxC.Checked = False
            Case 4
                rbRight.Checked = True
                CheckBoxA.Checked = False
                CheckBoxB.Checked = False
                CheckBoxC.Checked = False


            ' Codes 5 to 8 are the four directions with B checked; no code here sets A or C.
            Case 5
                rbUp.Checked = True
                CheckBoxA.Checked = False
                CheckBoxB.Checked = True
                CheckBoxC.Checked = False
            Case 6
                rbDown.Checked = True
                CheckBoxA.Checked = False
                CheckBoxB.Checked = True
                CheckBoxC.Checked = False
            Case 7
                rbLeft.Checked = True
                CheckBoxA.Checked = False
                CheckBoxB.Checked = True
                CheckBoxC.Checked = False
            Case 8
                rbRight.Checked = True
                CheckBoxA.Checked = False
                CheckBoxB.Checked = True
                CheckBoxC.Checked = False


        End Select
    End Sub

End Class
