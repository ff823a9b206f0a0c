<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLorriRel_SetPort
    Inherits DevExpress.XtraEditors.XtraForm

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormLorriRel_SetPort))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnAutoDetect = New System.Windows.Forms.Button()
        Me.LabelTimeOut = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TrackBarTimeOut = New System.Windows.Forms.TrackBar()
        Me.cmbStartCommPort = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        CType(Me.TrackBarTimeOut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'btnAutoDetect
        '
        resources.ApplyResources(Me.btnAutoDetect, "btnAutoDetect")
        Me.btnAutoDetect.Name = "btnAutoDetect"
        Me.btnAutoDetect.UseVisualStyleBackColor = True
        '
        'LabelTimeOut
        '
        resources.ApplyResources(Me.LabelTimeOut, "LabelTimeOut")
        Me.LabelTimeOut.BackColor = System.Drawing.Color.White
        Me.LabelTimeOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelTimeOut.Name = "LabelTimeOut"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'TrackBarTimeOut
        '
        resources.ApplyResources(Me.TrackBarTimeOut, "TrackBarTimeOut")
        Me.TrackBarTimeOut.LargeChange = 2
        Me.TrackBarTimeOut.Minimum = 1
        Me.TrackBarTimeOut.Name = "TrackBarTimeOut"
        Me.TrackBarTimeOut.Value = 1
        '
        'cmbStartCommPort
        '
        resources.ApplyResources(Me.cmbStartCommPort, "cmbStartCommPort")
        Me.cmbStartCommPort.FormattingEnabled = True
        Me.cmbStartCommPort.Name = "cmbStartCommPort"
        Me.cmbStartCommPort.Sorted = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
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
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'FormLorriRel_SetPort
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnAutoDetect)
        Me.Controls.Add(Me.LabelTimeOut)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TrackBarTimeOut)
        Me.Controls.Add(Me.cmbStartCommPort)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.LookAndFeel.SkinName = "Black"
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.Name = "FormLorriRel_SetPort"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        CType(Me.TrackBarTimeOut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnAutoDetect As System.Windows.Forms.Button
    Friend WithEvents LabelTimeOut As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TrackBarTimeOut As System.Windows.Forms.TrackBar
    Friend WithEvents cmbStartCommPort As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
