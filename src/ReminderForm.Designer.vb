<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReminderForm
    Inherits System.Windows.Forms.Form

    'Form 는 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnBuy As System.Windows.Forms.Button
    Friend WithEvents btnTry As System.Windows.Forms.Button
    Friend WithEvents lblReminder As System.Windows.Forms.Label

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer
    Friend WithEvents btnRegister As System.Windows.Forms.Button

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오. 
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnBuy = New System.Windows.Forms.Button
        Me.btnTry = New System.Windows.Forms.Button
        Me.lblReminder = New System.Windows.Forms.Label
        Me.btnRegister = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 112)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(344, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = " このメッセージはユーザー登録後は表示されなくなります。"
        '
        'btnBuy
        '
        Me.btnBuy.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnBuy.Location = New System.Drawing.Point(224, 152)
        Me.btnBuy.Name = "btnBuy"
        Me.btnBuy.Size = New System.Drawing.Size(96, 23)
        Me.btnBuy.TabIndex = 1
        Me.btnBuy.Text = "ライセンス購入"
        '
        'btnTry
        '
        Me.btnTry.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnTry.Location = New System.Drawing.Point(64, 152)
        Me.btnTry.Name = "btnTry"
        Me.btnTry.Size = New System.Drawing.Size(100, 23)
        Me.btnTry.TabIndex = 2
        Me.btnTry.Text = "試用します"
        '
        'lblReminder
        '
        Me.lblReminder.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblReminder.Location = New System.Drawing.Point(16, 24)
        Me.lblReminder.Name = "lblReminder"
        Me.lblReminder.Size = New System.Drawing.Size(352, 72)
        Me.lblReminder.TabIndex = 3
        '
        'btnRegister
        '
        Me.btnRegister.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnRegister.Location = New System.Drawing.Point(64, 192)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(256, 23)
        Me.btnRegister.TabIndex = 4
        Me.btnRegister.Text = "ライセンス購入済みなので、ユーザー登録します"
        '
        'ReminderForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(384, 229)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnRegister)
        Me.Controls.Add(Me.lblReminder)
        Me.Controls.Add(Me.btnTry)
        Me.Controls.Add(Me.btnBuy)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ReminderForm"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "未登録ユーザーの方へ"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
