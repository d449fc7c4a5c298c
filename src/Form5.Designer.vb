<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form5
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.Label1 = New System.Windows.Forms.Label
		Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
		Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown
		Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown
		Me.Label2 = New System.Windows.Forms.Label
		Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown
		Me.NumericUpDown5 = New System.Windows.Forms.NumericUpDown
		Me.NumericUpDown6 = New System.Windows.Forms.NumericUpDown
		Me.Label3 = New System.Windows.Forms.Label
		Me.NumericUpDown7 = New System.Windows.Forms.NumericUpDown
		Me.CheckBox1 = New System.Windows.Forms.CheckBox
		Me.CheckBox2 = New System.Windows.Forms.CheckBox
		Me.Button1 = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(8, 10)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(65, 12)
		Me.Label1.AutoSize = True
		Me.Label1.Text = "キーの色 RGB"
		Me.Label1.TabIndex = 0
		'
		'NumericUpDown1
		'
		Me.NumericUpDown1.Location = New System.Drawing.Point(100, 8)
		Me.NumericUpDown1.Name = "NumericUpDown1"
		Me.NumericUpDown1.Size = New System.Drawing.Size(48, 19)
		Me.NumericUpDown1.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
		Me.NumericUpDown1.TabIndex = 1
		'
		'NumericUpDown2
		'
		Me.NumericUpDown2.Location = New System.Drawing.Point(154, 8)
		Me.NumericUpDown2.Name = "NumericUpDown2"
		Me.NumericUpDown2.Size = New System.Drawing.Size(48, 19)
		Me.NumericUpDown2.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
		Me.NumericUpDown2.TabIndex = 2
		'
		'NumericUpDown3
		'
		Me.NumericUpDown3.Location = New System.Drawing.Point(208, 8)
		Me.NumericUpDown3.Name = "NumericUpDown3"
		Me.NumericUpDown3.Size = New System.Drawing.Size(48, 19)
		Me.NumericUpDown3.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
		Me.NumericUpDown3.TabIndex = 3
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(8, 35)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(65, 12)
		Me.Label2.AutoSize = True
		Me.Label2.Text = "文字の色 RGB"
		Me.Label2.TabIndex = 4
		'
		'NumericUpDown4
		'
		Me.NumericUpDown4.Location = New System.Drawing.Point(100, 33)
		Me.NumericUpDown4.Name = "NumericUpDown4"
		Me.NumericUpDown4.Size = New System.Drawing.Size(48, 19)
		Me.NumericUpDown4.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
		Me.NumericUpDown4.TabIndex = 5
		'
		'NumericUpDown5
		'
		Me.NumericUpDown5.Location = New System.Drawing.Point(154, 33)
		Me.NumericUpDown5.Name = "NumericUpDown5"
		Me.NumericUpDown5.Size = New System.Drawing.Size(48, 19)
		Me.NumericUpDown5.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
		Me.NumericUpDown5.TabIndex = 6
		'
		'NumericUpDown6
		'
		Me.NumericUpDown6.Location = New System.Drawing.Point(208, 33)
		Me.NumericUpDown6.Name = "NumericUpDown6"
		Me.NumericUpDown6.Size = New System.Drawing.Size(48, 19)
		Me.NumericUpDown6.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
		Me.NumericUpDown6.TabIndex = 7
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(8, 60)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(89, 12)
		Me.Label3.AutoSize = True
		Me.Label3.Text = "メニューの文字サイズ"
		Me.Label3.TabIndex = 8
		'
		'NumericUpDown7
		'
		Me.NumericUpDown7.Location = New System.Drawing.Point(154, 58)
		Me.NumericUpDown7.Name = "NumericUpDown7"
		Me.NumericUpDown7.Size = New System.Drawing.Size(48, 19)
		Me.NumericUpDown7.Maximum = New Decimal(New Integer() {26, 0, 0, 0})
		Me.NumericUpDown7.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
		Me.NumericUpDown7.TabIndex = 9
		'
		'CheckBox1
		'
		Me.CheckBox1.Location = New System.Drawing.Point(10, 85)
		Me.CheckBox1.Name = "CheckBox1"
		Me.CheckBox1.Size = New System.Drawing.Size(50, 16)
		Me.CheckBox1.AutoSize = True
		Me.CheckBox1.Text = "キーの音"
		Me.CheckBox1.UseVisualStyleBackColor = True
		Me.CheckBox1.TabIndex = 10
		'
		'CheckBox2
		'
		Me.CheckBox2.Location = New System.Drawing.Point(10, 110)
		Me.CheckBox2.Name = "CheckBox2"
		Me.CheckBox2.Size = New System.Drawing.Size(120, 16)
		Me.CheckBox2.AutoSize = True
		Me.CheckBox2.Text = "コピー文章の取り込み"
		Me.CheckBox2.UseVisualStyleBackColor = True
		Me.CheckBox2.TabIndex = 11
		'
		'Button1
		'
		Me.Button1.Location = New System.Drawing.Point(181, 144)
		Me.Button1.Name = "Button1"
		Me.Button1.Size = New System.Drawing.Size(75, 23)
		Me.Button1.Text = "OK"
		Me.Button1.UseVisualStyleBackColor = True
		Me.Button1.TabIndex = 12
		'
		'Form5
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(260, 175)
		Me.Controls.Add(Me.Button1)
		Me.Controls.Add(Me.CheckBox2)
		Me.Controls.Add(Me.CheckBox1)
		Me.Controls.Add(Me.NumericUpDown7)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.NumericUpDown6)
		Me.Controls.Add(Me.NumericUpDown5)
		Me.Controls.Add(Me.NumericUpDown4)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.NumericUpDown3)
		Me.Controls.Add(Me.NumericUpDown2)
		Me.Controls.Add(Me.NumericUpDown1)
		Me.Controls.Add(Me.Label1)
		Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.Name = "Form5"
		Me.Text = "設定変更"
		Me.TopMost = True
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button

End Class
