<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Smtp1 = New MailLib.Smtp
        Me.Pop31 = New MailLib.Pop3
        Me.btnSetPCMail = New System.Windows.Forms.Button
        Me.btnATMFile = New System.Windows.Forms.Button
        Me.btnCopyRight = New System.Windows.Forms.Button
        Me.btnMailCheck = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'btnSetPCMail
        '
        Me.btnSetPCMail.Location = New System.Drawing.Point(40, 20)
        Me.btnSetPCMail.Name = "btnSetPCMail"
        Me.btnSetPCMail.Size = New System.Drawing.Size(200, 37)
        Me.btnSetPCMail.TabIndex = 0
        Me.btnSetPCMail.Text = "パソコンメール設定"
        Me.btnSetPCMail.UseVisualStyleBackColor = True
        '
        'btnATMFile
        '
        Me.btnATMFile.Location = New System.Drawing.Point(40, 67)
        Me.btnATMFile.Name = "btnATMFile"
        Me.btnATMFile.Size = New System.Drawing.Size(200, 37)
        Me.btnATMFile.TabIndex = 1
        Me.btnATMFile.Text = "添付ファイル設定"
        Me.btnATMFile.UseVisualStyleBackColor = True
        '
        'btnCopyRight
        '
        Me.btnCopyRight.Location = New System.Drawing.Point(40, 114)
        Me.btnCopyRight.Name = "btnCopyRight"
        Me.btnCopyRight.Size = New System.Drawing.Size(200, 37)
        Me.btnCopyRight.TabIndex = 2
        Me.btnCopyRight.Text = "制作・著作"
        Me.btnCopyRight.UseVisualStyleBackColor = True
        '
        'btnMailCheck
        '
        Me.btnMailCheck.Location = New System.Drawing.Point(40, 161)
        Me.btnMailCheck.Name = "btnMailCheck"
        Me.btnMailCheck.Size = New System.Drawing.Size(200, 37)
        Me.btnMailCheck.TabIndex = 3
        Me.btnMailCheck.Text = "メールチェック"
        Me.btnMailCheck.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 60000
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(280, 218)
        Me.Controls.Add(Me.btnMailCheck)
        Me.Controls.Add(Me.btnCopyRight)
        Me.Controls.Add(Me.btnATMFile)
        Me.Controls.Add(Me.btnSetPCMail)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PririNor"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Smtp1 As MailLib.Smtp
    Friend WithEvents Pop31 As MailLib.Pop3
    Friend WithEvents btnSetPCMail As System.Windows.Forms.Button
    Friend WithEvents btnATMFile As System.Windows.Forms.Button
    Friend WithEvents btnCopyRight As System.Windows.Forms.Button
    Friend WithEvents btnMailCheck As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
