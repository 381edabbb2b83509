Namespace SS_232C_RLSW
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class main
    Inherits System.Windows.Forms.Form

    'Form は dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Private WithEvents btnOpenClose As System.Windows.Forms.Button
    Private WithEvents grpSetting As System.Windows.Forms.GroupBox
    Private WithEvents lblBps As System.Windows.Forms.Label
    Private WithEvents rdoStop2 As System.Windows.Forms.RadioButton
    Private WithEvents rdoStop1 As System.Windows.Forms.RadioButton
    Private WithEvents rdoParityEven As System.Windows.Forms.RadioButton
    Private WithEvents rdoParityOdd As System.Windows.Forms.RadioButton
    Private WithEvents rdoParityNone As System.Windows.Forms.RadioButton
    Private WithEvents rdoBits7 As System.Windows.Forms.RadioButton
    Private WithEvents rdoBits8 As System.Windows.Forms.RadioButton
    Private WithEvents cboSpeed As System.Windows.Forms.ComboBox
    Private WithEvents lblStop As System.Windows.Forms.Label
    Private WithEvents lblParity As System.Windows.Forms.Label
    Private WithEvents lblLength As System.Windows.Forms.Label
    Private WithEvents lblSpeed As System.Windows.Forms.Label
    Private WithEvents grpDevice As System.Windows.Forms.GroupBox
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents txtId As System.Windows.Forms.TextBox
    Private WithEvents lblId As System.Windows.Forms.Label
    Private WithEvents cboCom As System.Windows.Forms.ComboBox
    Private WithEvents lblPort As System.Windows.Forms.Label
    Private WithEvents lblCh8 As System.Windows.Forms.Label
    Private WithEvents btnCh8 As System.Windows.Forms.Button
    Private WithEvents lblCh7 As System.Windows.Forms.Label
    Private WithEvents btnCh7 As System.Windows.Forms.Button
    Private WithEvents lblCh6 As System.Windows.Forms.Label
    Private WithEvents btnCh6 As System.Windows.Forms.Button
    Private WithEvents lblCh5 As System.Windows.Forms.Label
    Private WithEvents btnCh5 As System.Windows.Forms.Button
    Private WithEvents lblCh4 As System.Windows.Forms.Label
    Private WithEvents btnCh4 As System.Windows.Forms.Button
    Private WithEvents lblCh3 As System.Windows.Forms.Label
    Private WithEvents btnCh3 As System.Windows.Forms.Button
    Private WithEvents lblCh2 As System.Windows.Forms.Label
    Private WithEvents btnCh2 As System.Windows.Forms.Button
    Private WithEvents lblCh1 As System.Windows.Forms.Label
    Private WithEvents btnCh1 As System.Windows.Forms.Button

    'メモ : 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnOpenClose = New System.Windows.Forms.Button()
        Me.grpSetting = New System.Windows.Forms.GroupBox()
        Me.lblBps = New System.Windows.Forms.Label()
        Me.rdoStop2 = New System.Windows.Forms.RadioButton()
        Me.rdoStop1 = New System.Windows.Forms.RadioButton()
        Me.rdoParityEven = New System.Windows.Forms.RadioButton()
        Me.rdoParityOdd = New System.Windows.Forms.RadioButton()
        Me.rdoParityNone = New System.Windows.Forms.RadioButton()
        Me.rdoBits7 = New System.Windows.Forms.RadioButton()
        Me.rdoBits8 = New System.Windows.Forms.RadioButton()
        Me.cboSpeed = New System.Windows.Forms.ComboBox()
        Me.lblStop = New System.Windows.Forms.Label()
        Me.lblParity = New System.Windows.Forms.Label()
        Me.lblLength = New System.Windows.Forms.Label()
        Me.lblSpeed = New System.Windows.Forms.Label()
        Me.grpDevice = New System.Windows.Forms.GroupBox()
        Me.label1 = New System.Windows.Forms.Label()
        Me.txtId = New System.Windows.Forms.TextBox()
        Me.lblId = New System.Windows.Forms.Label()
        Me.cboCom = New System.Windows.Forms.ComboBox()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.lblCh8 = New System.Windows.Forms.Label()
        Me.btnCh8 = New System.Windows.Forms.Button()
        Me.lblCh7 = New System.Windows.Forms.Label()
        Me.btnCh7 = New System.Windows.Forms.Button()
        Me.lblCh6 = New System.Windows.Forms.Label()
        Me.btnCh6 = New System.Windows.Forms.Button()
        Me.lblCh5 = New System.Windows.Forms.Label()
        Me.btnCh5 = New System.Windows.Forms.Button()
        Me.lblCh4 = New System.Windows.Forms.Label()
        Me.btnCh4 = New System.Windows.Forms.Button()
        Me.lblCh3 = New System.Windows.Forms.Label()
        Me.btnCh3 = New System.Windows.Forms.Button()
        Me.lblCh2 = New System.Windows.Forms.Label()
        Me.btnCh2 = New System.Windows.Forms.Button()
        Me.lblCh1 = New System.Windows.Forms.Label()
        Me.btnCh1 = New System.Windows.Forms.Button()
        Me.grpSetting.SuspendLayout()
        Me.grpDevice.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOpenClose
        '
        Me.btnOpenClose.Location = New System.Drawing.Point(94, 118)
        Me.btnOpenClose.Name = "btnOpenClose"
        Me.btnOpenClose.Size = New System.Drawing.Size(69, 37)
        Me.btnOpenClose.TabIndex = 37
        Me.btnOpenClose.Text = "Open"
        Me.btnOpenClose.UseVisualStyleBackColor = True
        '
        'grpSetting
        '
        Me.grpSetting.Controls.Add(Me.lblBps)
        Me.grpSetting.Controls.Add(Me.rdoStop2)
        Me.grpSetting.Controls.Add(Me.rdoStop1)
        Me.grpSetting.Controls.Add(Me.rdoParityEven)
        Me.grpSetting.Controls.Add(Me.rdoParityOdd)
        Me.grpSetting.Controls.Add(Me.rdoParityNone)
        Me.grpSetting.Controls.Add(Me.rdoBits7)
        Me.grpSetting.Controls.Add(Me.rdoBits8)
        Me.grpSetting.Controls.Add(Me.cboSpeed)
        Me.grpSetting.Controls.Add(Me.lblStop)
        Me.grpSetting.Controls.Add(Me.lblParity)
        Me.grpSetting.Controls.Add(Me.lblLength)
        Me.grpSetting.Controls.Add(Me.lblSpeed)
        Me.grpSetting.Location = New System.Drawing.Point(243, 52)
        Me.grpSetting.Name = "grpSetting"
        Me.grpSetting.Size = New System.Drawing.Size(230, 110)
        Me.grpSetting.TabIndex = 36
        Me.grpSetting.TabStop = False
        Me.grpSetting.Text = "Setting"
        '
        'lblBps
        '
        Me.lblBps.Location = New System.Drawing.Point(150, 21)
        Me.lblBps.Name = "lblBps"
        Me.lblBps.Size = New System.Drawing.Size(31, 12)
        Me.lblBps.TabIndex = 12
        Me.lblBps.Text = "bps"
        '
        'rdoStop2
        '
        Me.rdoStop2.AutoCheck = False
        Me.rdoStop2.AutoSize = True
        Me.rdoStop2.Location = New System.Drawing.Point(118, 86)
        Me.rdoStop2.Name = "rdoStop2"
        Me.rdoStop2.Size = New System.Drawing.Size(48, 16)
        Me.rdoStop2.TabIndex = 11
        Me.rdoStop2.Text = "2bits"
        Me.rdoStop2.UseVisualStyleBackColor = True
        '
        'rdoStop1
        '
        Me.rdoStop1.AutoCheck = False
        Me.rdoStop1.AutoSize = True
        Me.rdoStop1.Location = New System.Drawing.Point(70, 86)
        Me.rdoStop1.Name = "rdoStop1"
        Me.rdoStop1.Size = New System.Drawing.Size(42, 16)
        Me.rdoStop1.TabIndex = 10
        Me.rdoStop1.Text = "1bit"
        Me.rdoStop1.UseVisualStyleBackColor = True
        '
        'rdoParityEven
        '
        Me.rdoParityEven.AutoCheck = False
        Me.rdoParityEven.AutoSize = True
        Me.rdoParityEven.Location = New System.Drawing.Point(174, 64)
        Me.rdoParityEven.Name = "rdoParityEven"
        Me.rdoParityEven.Size = New System.Drawing.Size(48, 16)
        Me.rdoParityEven.TabIndex = 9
        Me.rdoParityEven.Text = "Even"
        Me.rdoParityEven.UseVisualStyleBackColor = True
        '
        'rdoParityOdd
        '
        Me.rdoParityOdd.AutoCheck = False
        Me.rdoParityOdd.AutoSize = True
        Me.rdoParityOdd.Location = New System.Drawing.Point(125, 64)
        Me.rdoParityOdd.Name = "rdoParityOdd"
        Me.rdoParityOdd.Size = New System.Drawing.Size(43, 16)
        Me.rdoParityOdd.TabIndex = 8
        Me.rdoParityOdd.Text = "Odd"
        Me.rdoParityOdd.UseVisualStyleBackColor = True
        '
        'rdoParityNone
        '
        Me.rdoParityNone.AutoCheck = False
        Me.rdoParityNone.AutoSize = True
        Me.rdoParityNone.Location = New System.Drawing.Point(70, 64)
        Me.rdoParityNone.Name = "rdoParityNone"
        Me.rdoParityNone.Size = New System.Drawing.Size(49, 16)
        Me.rdoParityNone.TabIndex = 7
        Me.rdoParityNone.Text = "None"
        Me.rdoParityNone.UseVisualStyleBackColor = True
        '
        'rdoBits7
        '
        Me.rdoBits7.AutoCheck = False
        Me.rdoBits7.AutoSize = True
        Me.rdoBits7.Location = New System.Drawing.Point(124, 42)
        Me.rdoBits7.Name = "rdoBits7"
        Me.rdoBits7.Size = New System.Drawing.Size(48, 16)
        Me.rdoBits7.TabIndex = 6
        Me.rdoBits7.TabStop = True
        Me.rdoBits7.Text = "7bits"
        Me.rdoBits7.UseVisualStyleBackColor = True
        '
        'rdoBits8
        '
        Me.rdoBits8.AutoCheck = False
        Me.rdoBits8.AutoSize = True
        Me.rdoBits8.Location = New System.Drawing.Point(70, 42)
        Me.rdoBits8.Name = "rdoBits8"
        Me.rdoBits8.Size = New System.Drawing.Size(48, 16)
        Me.rdoBits8.TabIndex = 5
        Me.rdoBits8.TabStop = True
        Me.rdoBits8.Text = "8bits"
        Me.rdoBits8.UseVisualStyleBackColor = True
        '
        'cboSpeed
        '
        Me.cboSpeed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSpeed.FormattingEnabled = True
        Me.cboSpeed.Items.AddRange(New Object() {"4800", "9600", "19200", "38400"})
        Me.cboSpeed.Location = New System.Drawing.Point(70, 16)
        Me.cboSpeed.Name = "cboSpeed"
        Me.cboSpeed.Size = New System.Drawing.Size(74, 20)
        Me.cboSpeed.TabIndex = 4
        '
        'lblStop
        '
        Me.lblStop.Location = New System.Drawing.Point(19, 88)
        Me.lblStop.Name = "lblStop"
        Me.lblStop.Size = New System.Drawing.Size(45, 12)
        Me.lblStop.TabIndex = 3
        Me.lblStop.Text = "Stop:"
        '
        'lblParity
        '
        Me.lblParity.Location = New System.Drawing.Point(19, 66)
        Me.lblParity.Name = "lblParity"
        Me.lblParity.Size = New System.Drawing.Size(45, 12)
        Me.lblParity.TabIndex = 2
        Me.lblParity.Text = "Parity:"
        '
        'lblLength
        '
        Me.lblLength.Location = New System.Drawing.Point(19, 44)
        Me.lblLength.Name = "lblLength"
        Me.lblLength.Size = New System.Drawing.Size(45, 12)
        Me.lblLength.TabIndex = 1
        Me.lblLength.Text = "Length:"
        '
        'lblSpeed
        '
        Me.lblSpeed.Location = New System.Drawing.Point(19, 19)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.Size = New System.Drawing.Size(45, 12)
        Me.lblSpeed.TabIndex = 0
        Me.lblSpeed.Text = "Speed:"
        '
        'grpDevice
        '
        Me.grpDevice.Controls.Add(Me.label1)
        Me.grpDevice.Controls.Add(Me.txtId)
        Me.grpDevice.Controls.Add(Me.lblId)
        Me.grpDevice.Controls.Add(Me.cboCom)
        Me.grpDevice.Controls.Add(Me.lblPort)
        Me.grpDevice.Location = New System.Drawing.Point(19, 53)
        Me.grpDevice.Name = "grpDevice"
        Me.grpDevice.Size = New System.Drawing.Size(218, 48)
        Me.grpDevice.TabIndex = 35
        Me.grpDevice.TabStop = False
        Me.grpDevice.Text = "Device"
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(170, 22)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(25, 12)
        Me.label1.TabIndex = 4
        Me.label1.Text = "Hex"
        '
        'txtId
        '
        Me.txtId.Location = New System.Drawing.Point(145, 19)
        Me.txtId.MaxLength = 2
        Me.txtId.Name = "txtId"
        Me.txtId.Size = New System.Drawing.Size(24, 19)
        Me.txtId.TabIndex = 3
        Me.txtId.Text = "FF"
        Me.txtId.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblId
        '
        Me.lblId.AutoSize = True
        Me.lblId.Location = New System.Drawing.Point(125, 22)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(18, 12)
        Me.lblId.TabIndex = 2
        Me.lblId.Text = "ID:"
        '
        'cboCom
        '
        Me.cboCom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCom.FormattingEnabled = True
        Me.cboCom.Items.AddRange(New Object() {"COM1", "COM2", "COM3", "COM4"})
        Me.cboCom.Location = New System.Drawing.Point(44, 19)
        Me.cboCom.Name = "cboCom"
        Me.cboCom.Size = New System.Drawing.Size(60, 20)
        Me.cboCom.TabIndex = 1
        '
        'lblPort
        '
        Me.lblPort.AutoSize = True
        Me.lblPort.Location = New System.Drawing.Point(10, 22)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(28, 12)
        Me.lblPort.TabIndex = 0
        Me.lblPort.Text = "Port:"
        '
        'lblCh8
        '
        Me.lblCh8.Location = New System.Drawing.Point(423, 38)
        Me.lblCh8.Name = "lblCh8"
        Me.lblCh8.Size = New System.Drawing.Size(50, 15)
        Me.lblCh8.TabIndex = 34
        Me.lblCh8.Text = "Ch.8"
        Me.lblCh8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCh8
        '
        Me.btnCh8.Location = New System.Drawing.Point(423, 7)
        Me.btnCh8.Name = "btnCh8"
        Me.btnCh8.Size = New System.Drawing.Size(50, 30)
        Me.btnCh8.TabIndex = 33
        Me.btnCh8.Tag = "7"
        Me.btnCh8.Text = "・"
        Me.btnCh8.UseVisualStyleBackColor = True
        '
        'lblCh7
        '
        Me.lblCh7.Location = New System.Drawing.Point(365, 38)
        Me.lblCh7.Name = "lblCh7"
        Me.lblCh7.Size = New System.Drawing.Size(50, 15)
        Me.lblCh7.TabIndex = 32
        Me.lblCh7.Text = "Ch.7"
        Me.lblCh7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCh7
        '
        Me.btnCh7.Location = New System.Drawing.Point(365, 7)
        Me.btnCh7.Name = "btnCh7"
        Me.btnCh7.Size = New System.Drawing.Size(50, 30)
        Me.btnCh7.TabIndex = 31
        Me.btnCh7.Tag = "6"
        Me.btnCh7.Text = "・"
        Me.btnCh7.UseVisualStyleBackColor = True
        '
        'lblCh6
        '
        Me.lblCh6.Location = New System.Drawing.Point(307, 38)
        Me.lblCh6.Name = "lblCh6"
        Me.lblCh6.Size = New System.Drawing.Size(50, 15)
        Me.lblCh6.TabIndex = 30
        Me.lblCh6.Text = "Ch.6"
        Me.lblCh6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCh6
        '
        Me.btnCh6.Location = New System.Drawing.Point(307, 7)
        Me.btnCh6.Name = "btnCh6"
        Me.btnCh6.Size = New System.Drawing.Size(50, 30)
        Me.btnCh6.TabIndex = 29
        Me.btnCh6.Tag = "5"
        Me.btnCh6.Text = "・"
        Me.btnCh6.UseVisualStyleBackColor = True
        '
        'lblCh5
        '
        Me.lblCh5.Location = New System.Drawing.Point(249, 38)
        Me.lblCh5.Name = "lblCh5"
        Me.lblCh5.Size = New System.Drawing.Size(50, 15)
        Me.lblCh5.TabIndex = 28
        Me.lblCh5.Text = "Ch.5"
        Me.lblCh5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCh5
        '
        Me.btnCh5.Location = New System.Drawing.Point(249, 7)
        Me.btnCh5.Name = "btnCh5"
        Me.btnCh5.Size = New System.Drawing.Size(50, 30)
        Me.btnCh5.TabIndex = 27
        Me.btnCh5.Tag = "4"
        Me.btnCh5.Text = "・"
        Me.btnCh5.UseVisualStyleBackColor = True
        '
        'lblCh4
        '
        Me.lblCh4.Location = New System.Drawing.Point(191, 38)
        Me.lblCh4.Name = "lblCh4"
        Me.lblCh4.Size = New System.Drawing.Size(50, 15)
        Me.lblCh4.TabIndex = 26
        Me.lblCh4.Text = "Ch.4"
        Me.lblCh4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCh4
        '
        Me.btnCh4.Location = New System.Drawing.Point(191, 7)
        Me.btnCh4.Name = "btnCh4"
        Me.btnCh4.Size = New System.Drawing.Size(50, 30)
        Me.btnCh4.TabIndex = 25
        Me.btnCh4.Tag = "3"
        Me.btnCh4.Text = "・"
        Me.btnCh4.UseVisualStyleBackColor = True
        '
        'lblCh3
        '
        Me.lblCh3.Location = New System.Drawing.Point(133, 38)
        Me.lblCh3.Name = "lblCh3"
        Me.lblCh3.Size = New System.Drawing.Size(50, 15)
        Me.lblCh3.TabIndex = 24
        Me.lblCh3.Text = "Ch.3"
        Me.lblCh3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCh3
        '
        Me.btnCh3.Location = New System.Drawing.Point(133, 7)
        Me.btnCh3.Name = "btnCh3"
        Me.btnCh3.Size = New System.Drawing.Size(50, 30)
        Me.btnCh3.TabIndex = 23
        Me.btnCh3.Tag = "2"
        Me.btnCh3.Text = "・"
        Me.btnCh3.UseVisualStyleBackColor = True
        '
        'lblCh2
        '
        Me.lblCh2.Location = New System.Drawing.Point(75, 38)
        Me.lblCh2.Name = "lblCh2"
        Me.lblCh2.Size = New System.Drawing.Size(50, 15)
        Me.lblCh2.TabIndex = 22
        Me.lblCh2.Text = "Ch.2"
        Me.lblCh2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCh2
        '
        Me.btnCh2.Location = New System.Drawing.Point(75, 7)
        Me.btnCh2.Name = "btnCh2"
        Me.btnCh2.Size = New System.Drawing.Size(50, 30)
        Me.btnCh2.TabIndex = 21
        Me.btnCh2.Tag = "1"
        Me.btnCh2.Text = "・"
        Me.btnCh2.UseVisualStyleBackColor = True
        '
        'lblCh1
        '
        Me.lblCh1.Location = New System.Drawing.Point(17, 38)
        Me.lblCh1.Name = "lblCh1"
        Me.lblCh1.Size = New System.Drawing.Size(50, 15)
        Me.lblCh1.TabIndex = 20
        Me.lblCh1.Text = "Ch.1"
        Me.lblCh1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCh1
        '
        Me.btnCh1.Location = New System.Drawing.Point(17, 7)
        Me.btnCh1.Name = "btnCh1"
        Me.btnCh1.Size = New System.Drawing.Size(50, 30)
        Me.btnCh1.TabIndex = 19
        Me.btnCh1.Tag = "0"
        Me.btnCh1.Text = "・"
        Me.btnCh1.UseVisualStyleBackColor = True
        '
        'main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(490, 168)
        Me.Controls.Add(Me.btnOpenClose)
        Me.Controls.Add(Me.grpSetting)
        Me.Controls.Add(Me.grpDevice)
        Me.Controls.Add(Me.lblCh8)
        Me.Controls.Add(Me.btnCh8)
        Me.Controls.Add(Me.lblCh7)
        Me.Controls.Add(Me.btnCh7)
        Me.Controls.Add(Me.lblCh6)
        Me.Controls.Add(Me.btnCh6)
        Me.Controls.Add(Me.lblCh5)
        Me.Controls.Add(Me.btnCh5)
        Me.Controls.Add(Me.lblCh4)
        Me.Controls.Add(Me.btnCh4)
        Me.Controls.Add(Me.lblCh3)
        Me.Controls.Add(Me.btnCh3)
        Me.Controls.Add(Me.lblCh2)
        Me.Controls.Add(Me.btnCh2)
        Me.Controls.Add(Me.lblCh1)
        Me.Controls.Add(Me.btnCh1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "main"
        Me.Text = "SS-232C-RLSWサンプルプログラム"
        Me.grpSetting.ResumeLayout(False)
        Me.grpSetting.PerformLayout()
        Me.grpDevice.ResumeLayout(False)
        Me.grpDevice.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
