<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class XtraFuncSound
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(XtraFuncSound))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbSound = New System.Windows.Forms.ComboBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cbSound
        '
        resources.ApplyResources(Me.cbSound, "cbSound")
        Me.cbSound.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSound.FormattingEnabled = True
        Me.cbSound.Items.AddRange(New Object() {resources.GetString("cbSound.Items"), resources.GetString("cbSound.Items1"), resources.GetString("cbSound.Items2"), resources.GetString("cbSound.Items3"), resources.GetString("cbSound.Items4"), resources.GetString("cbSound.Items5"), resources.GetString("cbSound.Items6"), resources.GetString("cbSound.Items7"), resources.GetString("cbSound.Items8"), resources.GetString("cbSound.Items9"), resources.GetString("cbSound.Items10"), resources.GetString("cbSound.Items11"), resources.GetString("cbSound.Items12"), resources.GetString("cbSound.Items13"), resources.GetString("cbSound.Items14"), resources.GetString("cbSound.Items15"), resources.GetString("cbSound.Items16"), resources.GetString("cbSound.Items17"), resources.GetString("cbSound.Items18"), resources.GetString("cbSound.Items19"), resources.GetString("cbSound.Items20")})
        Me.cbSound.Name = "cbSound"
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
        'XtraFuncSound
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbSound)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.LookAndFeel.SkinName = "Black"
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "XtraFuncSound"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbSound As System.Windows.Forms.ComboBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
