<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim CloseBtn As System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Disconnect = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.AddressConnect = New System.Windows.Forms.Button()
        Me.textAddress = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Connect = New System.Windows.Forms.Button()
        Me.textNumber = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.textTherm3 = New System.Windows.Forms.TextBox()
        Me.textTherm2 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.textTherm1 = New System.Windows.Forms.TextBox()
        Me.textTherm0 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CloseBtn = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseBtn
        '
        CloseBtn.Location = New System.Drawing.Point(378, 18)
        CloseBtn.Name = "CloseBtn"
        CloseBtn.Size = New System.Drawing.Size(50, 23)
        CloseBtn.TabIndex = 3
        CloseBtn.Text = "終了"
        CloseBtn.UseVisualStyleBackColor = True
        AddHandler CloseBtn.Click, AddressOf Me.CloseBtn_Click
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Disconnect)
        Me.GroupBox1.Controls.Add(CloseBtn)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(434, 131)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "装置への接続と切断"
        '
        'Disconnect
        '
        Me.Disconnect.Enabled = False
        Me.Disconnect.Location = New System.Drawing.Point(378, 93)
        Me.Disconnect.Name = "Disconnect"
        Me.Disconnect.Size = New System.Drawing.Size(50, 23)
        Me.Disconnect.TabIndex = 3
        Me.Disconnect.Text = "切断"
        Me.Disconnect.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.AddressConnect)
        Me.GroupBox3.Controls.Add(Me.textAddress)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 74)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(349, 50)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "アドレスを指定して接続"
        '
        'AddressConnect
        '
        Me.AddressConnect.Location = New System.Drawing.Point(284, 19)
        Me.AddressConnect.Name = "AddressConnect"
        Me.AddressConnect.Size = New System.Drawing.Size(55, 23)
        Me.AddressConnect.TabIndex = 2
        Me.AddressConnect.Text = "接続"
        Me.AddressConnect.UseVisualStyleBackColor = True
        '
        'textAddress
        '
        Me.textAddress.Location = New System.Drawing.Point(65, 21)
        Me.textAddress.MaxLength = 255
        Me.textAddress.Name = "textAddress"
        Me.textAddress.Size = New System.Drawing.Size(213, 19)
        Me.textAddress.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "アドレス"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Connect)
        Me.GroupBox2.Controls.Add(Me.textNumber)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 18)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(349, 50)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "装置番号を指定して接続"
        '
        'Connect
        '
        Me.Connect.Location = New System.Drawing.Point(284, 19)
        Me.Connect.Name = "Connect"
        Me.Connect.Size = New System.Drawing.Size(55, 23)
        Me.Connect.TabIndex = 2
        Me.Connect.Text = "接続"
        Me.Connect.UseVisualStyleBackColor = True
        '
        'textNumber
        '
        Me.textNumber.Location = New System.Drawing.Point(65, 21)
        Me.textNumber.MaxLength = 5
        Me.textNumber.Name = "textNumber"
        Me.textNumber.Size = New System.Drawing.Size(72, 19)
        Me.textNumber.TabIndex = 1
        Me.textNumber.Text = "0"
        Me.textNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(143, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(135, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "(指定が無い場合0とします)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "装置番号"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.textTherm3)
        Me.GroupBox4.Controls.Add(Me.textTherm2)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.textTherm1)
        Me.GroupBox4.Controls.Add(Me.textTherm0)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 150)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(434, 46)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "サーミスタ"
        '
        'textTherm3
        '
        Me.textTherm3.Enabled = False
        Me.textTherm3.Location = New System.Drawing.Point(361, 16)
        Me.textTherm3.Name = "textTherm3"
        Me.textTherm3.ReadOnly = True
        Me.textTherm3.Size = New System.Drawing.Size(45, 19)
        Me.textTherm3.TabIndex = 1
        Me.textTherm3.Text = "0.0"
        Me.textTherm3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'textTherm2
        '
        Me.textTherm2.Enabled = False
        Me.textTherm2.Location = New System.Drawing.Point(254, 16)
        Me.textTherm2.Name = "textTherm2"
        Me.textTherm2.ReadOnly = True
        Me.textTherm2.Size = New System.Drawing.Size(45, 19)
        Me.textTherm2.TabIndex = 1
        Me.textTherm2.Text = "0.0"
        Me.textTherm2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(412, 19)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(17, 12)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "℃"
        '
        'textTherm1
        '
        Me.textTherm1.Enabled = False
        Me.textTherm1.Location = New System.Drawing.Point(147, 16)
        Me.textTherm1.Name = "textTherm1"
        Me.textTherm1.ReadOnly = True
        Me.textTherm1.Size = New System.Drawing.Size(45, 19)
        Me.textTherm1.TabIndex = 1
        Me.textTherm1.Text = "0.0"
        Me.textTherm1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'textTherm0
        '
        Me.textTherm0.Enabled = False
        Me.textTherm0.Location = New System.Drawing.Point(40, 16)
        Me.textTherm0.Name = "textTherm0"
        Me.textTherm0.ReadOnly = True
        Me.textTherm0.Size = New System.Drawing.Size(45, 19)
        Me.textTherm0.TabIndex = 1
        Me.textTherm0.Text = "0.0"
        Me.textTherm0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(305, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(17, 12)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "℃"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(198, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(17, 12)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "℃"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(91, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "℃"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(328, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(27, 12)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "AD3"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(221, 19)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(27, 12)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "AD2"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(114, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(27, 12)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "AD1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "AD0"
        '
        'Timer1
        '
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(461, 206)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "Form1"
        Me.Text = "ThermSample"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents textNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Connect As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents AddressConnect As System.Windows.Forms.Button
    Friend WithEvents textAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Disconnect As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents textTherm3 As System.Windows.Forms.TextBox
    Friend WithEvents textTherm2 As System.Windows.Forms.TextBox
    Friend WithEvents textTherm1 As System.Windows.Forms.TextBox
    Friend WithEvents textTherm0 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

End Class
