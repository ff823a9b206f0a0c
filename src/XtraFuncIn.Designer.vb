<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class XtraFuncIn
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(XtraFuncIn))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.rbIn3 = New System.Windows.Forms.RadioButton()
        Me.rbIn2 = New System.Windows.Forms.RadioButton()
        Me.rbIn1 = New System.Windows.Forms.RadioButton()
        Me.rbIn0 = New System.Windows.Forms.RadioButton()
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
        'rbIn3
        '
        resources.ApplyResources(Me.rbIn3, "rbIn3")
        Me.rbIn3.Name = "rbIn3"
        Me.rbIn3.UseVisualStyleBackColor = True
        '
        'rbIn2
        '
        resources.ApplyResources(Me.rbIn2, "rbIn2")
        Me.rbIn2.Name = "rbIn2"
        Me.rbIn2.UseVisualStyleBackColor = True
        '
        'rbIn1
        '
        resources.ApplyResources(Me.rbIn1, "rbIn1")
        Me.rbIn1.Name = "rbIn1"
        Me.rbIn1.UseVisualStyleBackColor = True
        '
        'rbIn0
        '
        resources.ApplyResources(Me.rbIn0, "rbIn0")
        Me.rbIn0.Checked = True
        Me.rbIn0.Name = "rbIn0"
        Me.rbIn0.TabStop = True
        Me.rbIn0.UseVisualStyleBackColor = True
        '
        'XtraFuncIn
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.rbIn3)
        Me.Controls.Add(Me.rbIn2)
        Me.Controls.Add(Me.rbIn1)
        Me.Controls.Add(Me.rbIn0)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.LookAndFeel.SkinName = "Black"
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "XtraFuncIn"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents rbIn3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbIn2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbIn1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbIn0 As System.Windows.Forms.RadioButton
End Class
