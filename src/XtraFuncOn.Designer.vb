<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class XtraFuncOn
    Inherits DevExpress.XtraEditors.XtraForm

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(XtraFuncOn))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.rbOut3 = New System.Windows.Forms.RadioButton()
        Me.rbOut2 = New System.Windows.Forms.RadioButton()
        Me.rbOut1 = New System.Windows.Forms.RadioButton()
        Me.rbOut0 = New System.Windows.Forms.RadioButton()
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
        'rbOut3
        '
        resources.ApplyResources(Me.rbOut3, "rbOut3")
        Me.rbOut3.Name = "rbOut3"
        Me.rbOut3.UseVisualStyleBackColor = True
        '
        'rbOut2
        '
        resources.ApplyResources(Me.rbOut2, "rbOut2")
        Me.rbOut2.Name = "rbOut2"
        Me.rbOut2.UseVisualStyleBackColor = True
        '
        'rbOut1
        '
        resources.ApplyResources(Me.rbOut1, "rbOut1")
        Me.rbOut1.Name = "rbOut1"
        Me.rbOut1.UseVisualStyleBackColor = True
        '
        'rbOut0
        '
        resources.ApplyResources(Me.rbOut0, "rbOut0")
        Me.rbOut0.Checked = True
        Me.rbOut0.Name = "rbOut0"
        Me.rbOut0.TabStop = True
        Me.rbOut0.UseVisualStyleBackColor = True
        '
        'XtraFuncOn
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.rbOut3)
        Me.Controls.Add(Me.rbOut2)
        Me.Controls.Add(Me.rbOut1)
        Me.Controls.Add(Me.rbOut0)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.LookAndFeel.SkinName = "Black"
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "XtraFuncOn"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents rbOut3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbOut2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbOut1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbOut0 As System.Windows.Forms.RadioButton
End Class
