<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class XtraFuncRemote
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region "Windows Form Designer generated code"

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(XtraFuncRemote))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.cbValue = New System.Windows.Forms.ComboBox()
        Me.GroupBoxButton = New System.Windows.Forms.GroupBox()
        Me.rbRelease = New System.Windows.Forms.RadioButton()
        Me.rbRight = New System.Windows.Forms.RadioButton()
        Me.rbLeft = New System.Windows.Forms.RadioButton()
        Me.rbDown = New System.Windows.Forms.RadioButton()
        Me.rbUp = New System.Windows.Forms.RadioButton()
        Me.CheckBoxA = New System.Windows.Forms.CheckBox()
        Me.CheckBoxB = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckBoxC = New System.Windows.Forms.CheckBox()
        Me.pbRemote = New System.Windows.Forms.PictureBox()
        Me.GroupBoxButton.SuspendLayout()
        CType(Me.pbRemote, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'cbValue
        '
        resources.ApplyResources(Me.cbValue, "cbValue")
        Me.cbValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbValue.FormattingEnabled = True
        Me.cbValue.Items.AddRange(New Object() {resources.GetString("cbValue.Items"), resources.GetString("cbValue.Items1"), resources.GetString("cbValue.Items2"), resources.GetString("cbValue.Items3"), resources.GetString("cbValue.Items4"), resources.GetString("cbValue.Items5"), resources.GetString("cbValue.Items6"), resources.GetString("cbValue.Items7"), resources.GetString("cbValue.Items8"), resources.GetString("cbValue.Items9"), resources.GetString("cbValue.Items10"), resources.GetString("cbValue.Items11"), resources.GetString("cbValue.Items12"), resources.GetString("cbValue.Items13"), resources.GetString("cbValue.Items14"), resources.GetString("cbValue.Items15")})
        Me.cbValue.Name = "cbValue"
        '
        'GroupBoxButton
        '
        resources.ApplyResources(Me.GroupBoxButton, "GroupBoxButton")
        Me.GroupBoxButton.Controls.Add(Me.rbRelease)
        Me.GroupBoxButton.Controls.Add(Me.rbRight)
        Me.GroupBoxButton.Controls.Add(Me.rbLeft)
        Me.GroupBoxButton.Controls.Add(Me.rbDown)
        Me.GroupBoxButton.Controls.Add(Me.rbUp)
        Me.GroupBoxButton.Name = "GroupBoxButton"
        Me.GroupBoxButton.TabStop = False
        '
        'rbRelease
        '
        resources.ApplyResources(Me.rbRelease, "rbRelease")
        Me.rbRelease.ForeColor = System.Drawing.Color.Red
        Me.rbRelease.Name = "rbRelease"
        Me.rbRelease.TabStop = True
        Me.rbRelease.UseVisualStyleBackColor = True
        '
        'rbRight
        '
        resources.ApplyResources(Me.rbRight, "rbRight")
        Me.rbRight.Name = "rbRight"
        Me.rbRight.TabStop = True
        Me.rbRight.UseVisualStyleBackColor = True
        '
        'rbLeft
        '
        resources.ApplyResources(Me.rbLeft, "rbLeft")
        Me.rbLeft.Name = "rbLeft"
        Me.rbLeft.TabStop = True
        Me.rbLeft.UseVisualStyleBackColor = True
        '
        'rbDown
        '
        resources.ApplyResources(Me.rbDown, "rbDown")
        Me.rbDown.Name = "rbDown"
        Me.rbDown.TabStop = True
        Me.rbDown.UseVisualStyleBackColor = True
        '
        'rbUp
        '
        resources.ApplyResources(Me.rbUp, "rbUp")
        Me.rbUp.Name = "rbUp"
        Me.rbUp.TabStop = True
        Me.rbUp.UseVisualStyleBackColor = True
        '
        'CheckBoxA
        '
        resources.ApplyResources(Me.CheckBoxA, "CheckBoxA")
        Me.CheckBoxA.Name = "CheckBoxA"
        Me.CheckBoxA.UseVisualStyleBackColor = True
        '
        'CheckBoxB
        '
        resources.ApplyResources(Me.CheckBoxB, "CheckBoxB")
        Me.CheckBoxB.Name = "CheckBoxB"
        Me.CheckBoxB.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'CheckBoxC
        '
        resources.ApplyResources(Me.CheckBoxC, "CheckBoxC")
        Me.CheckBoxC.Name = "CheckBoxC"
        Me.CheckBoxC.UseVisualStyleBackColor = True
        '
        'pbRemote
        '
        resources.ApplyResources(Me.pbRemote, "pbRemote")
        Me.pbRemote.BackColor = System.Drawing.Color.Transparent
        Me.pbRemote.Name = "pbRemote"
        Me.pbRemote.TabStop = False
        '
        'XtraFuncRemote
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.CheckBoxC)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CheckBoxB)
        Me.Controls.Add(Me.CheckBoxA)
        Me.Controls.Add(Me.GroupBoxButton)
        Me.Controls.Add(Me.pbRemote)
        Me.Controls.Add(Me.cbValue)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.LookAndFeel.SkinName = "Black"
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "XtraFuncRemote"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.GroupBoxButton.ResumeLayout(False)
        Me.GroupBoxButton.PerformLayout()
        CType(Me.pbRemote, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents cbValue As System.Windows.Forms.ComboBox
    Friend WithEvents pbRemote As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBoxButton As System.Windows.Forms.GroupBox
    Friend WithEvents rbRight As System.Windows.Forms.RadioButton
    Friend WithEvents rbLeft As System.Windows.Forms.RadioButton
    Friend WithEvents rbDown As System.Windows.Forms.RadioButton
    Friend WithEvents rbUp As System.Windows.Forms.RadioButton
    Friend WithEvents rbRelease As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBoxA As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxB As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxC As System.Windows.Forms.CheckBox
#End Region
End Class
