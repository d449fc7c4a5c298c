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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.PictureBox1 = New System.Windows.Forms.PictureBox
		Me.ListView1 = New System.Windows.Forms.ListView
		Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
		Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.切取りToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.コピーToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.貼付けToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.全選択ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.全文クリアToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
		Me.ToolStripComboBox2 = New System.Windows.Forms.ToolStripComboBox
		Me.ToolStripComboBox3 = New System.Windows.Forms.ToolStripComboBox
		Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
		Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
		Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox
		Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
		Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
		Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton
		Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
		Me.Button1 = New System.Windows.Forms.Button
		Me.Button2 = New System.Windows.Forms.Button
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.CheckBox4 = New System.Windows.Forms.CheckBox
		Me.Button3 = New System.Windows.Forms.Button
		Me.Label7 = New System.Windows.Forms.Label
		Me.Button4 = New System.Windows.Forms.Button
		Me.Label8 = New System.Windows.Forms.Label
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.ContextMenuStrip1.SuspendLayout()
		Me.ToolStrip1.SuspendLayout()
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(562, 71)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(60, 10)
		Me.Label1.TabIndex = 3
		Me.Label1.Text = "Label1"
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(562, 86)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(75, 19)
		Me.Label2.TabIndex = 4
		Me.Label2.Text = "Label2"
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(562, 104)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(38, 12)
		Me.Label3.TabIndex = 5
		Me.Label3.Text = "Label3"
		'
		'PictureBox1
		'
		Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.PictureBox1.BackColor = System.Drawing.Color.Peru
		Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.PictureBox1.Location = New System.Drawing.Point(7, 88)
		Me.PictureBox1.Name = "PictureBox1"
		Me.PictureBox1.Size = New System.Drawing.Size(205, 215)
		Me.PictureBox1.TabIndex = 0
		Me.PictureBox1.TabStop = False
		'
		'ListView1
		'
		Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.ListView1.BackColor = System.Drawing.Color.AntiqueWhite
		Me.ListView1.FullRowSelect = True
		Me.ListView1.GridLines = True
		Me.ListView1.Location = New System.Drawing.Point(216, 139)
		Me.ListView1.Name = "ListView1"
		Me.ListView1.Size = New System.Drawing.Size(230, 164)
		Me.ListView1.TabIndex = 14
		Me.ListView1.UseCompatibleStateImageBehavior = False
		Me.ListView1.View = System.Windows.Forms.View.Details
		'
		'RichTextBox1
		'
		Me.RichTextBox1.AutoWordSelection = True
		Me.RichTextBox1.ContextMenuStrip = Me.ContextMenuStrip1
		Me.RichTextBox1.EnableAutoDragDrop = True
		Me.RichTextBox1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.RichTextBox1.HideSelection = False
		Me.RichTextBox1.Location = New System.Drawing.Point(53, 26)
		Me.RichTextBox1.Name = "RichTextBox1"
		Me.RichTextBox1.Size = New System.Drawing.Size(393, 59)
		Me.RichTextBox1.TabIndex = 15
		Me.RichTextBox1.Text = ""
		'
		'ContextMenuStrip1
		'
		Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.切取りToolStripMenuItem, Me.コピーToolStripMenuItem, Me.貼付けToolStripMenuItem, Me.全選択ToolStripMenuItem, Me.全文クリアToolStripMenuItem, Me.UndoToolStripMenuItem})
		Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
		Me.ContextMenuStrip1.Size = New System.Drawing.Size(144, 148)
		'
		'切取りToolStripMenuItem
		'
		Me.切取りToolStripMenuItem.Name = "切取りToolStripMenuItem"
		Me.切取りToolStripMenuItem.Size = New System.Drawing.Size(143, 24)
		Me.切取りToolStripMenuItem.Text = "切取り"
		'
		'コピーToolStripMenuItem
		'
		Me.コピーToolStripMenuItem.Name = "コピーToolStripMenuItem"
		Me.コピーToolStripMenuItem.Size = New System.Drawing.Size(143, 24)
		Me.コピーToolStripMenuItem.Text = "コピー"
		'
		'貼付けToolStripMenuItem
		'
		Me.貼付けToolStripMenuItem.Name = "貼付けToolStripMenuItem"
		Me.貼付けToolStripMenuItem.Size = New System.Drawing.Size(143, 24)
		Me.貼付けToolStripMenuItem.Text = "貼付け"
		'
		'全選択ToolStripMenuItem
		'
		Me.全選択ToolStripMenuItem.Name = "全選択ToolStripMenuItem"
		Me.全選択ToolStripMenuItem.Size = New System.Drawing.Size(143, 24)
		Me.全選択ToolStripMenuItem.Text = "全選択"
		'
		'全文クリアToolStripMenuItem
		'
		Me.全文クリアToolStripMenuItem.Name = "全文クリアToolStripMenuItem"
		Me.全文クリアToolStripMenuItem.Size = New System.Drawing.Size(143, 24)
		Me.全文クリアToolStripMenuItem.Text = "全文クリア"
		'
		'UndoToolStripMenuItem
		'
		Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
		Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(143, 24)
		Me.UndoToolStripMenuItem.Text = "Undo"
		'
		'ToolStrip1
		'
		Me.ToolStrip1.AutoSize = False
		Me.ToolStrip1.BackColor = System.Drawing.SystemColors.ActiveCaption
		Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripComboBox2, Me.ToolStripComboBox3, Me.ToolStripButton2, Me.ToolStripButton1, Me.ToolStripSeparator1, Me.ToolStripComboBox1, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripSeparator3, Me.ToolStripButton5, Me.ToolStripLabel1})
		Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
		Me.ToolStrip1.Name = "ToolStrip1"
		Me.ToolStrip1.Size = New System.Drawing.Size(453, 22)
		Me.ToolStrip1.TabIndex = 16
		Me.ToolStrip1.Text = "ToolStrip1"
		'
		'ToolStripComboBox2
		'
		Me.ToolStripComboBox2.AutoSize = False
		Me.ToolStripComboBox2.AutoToolTip = True
		Me.ToolStripComboBox2.BackColor = System.Drawing.Color.Pink
		Me.ToolStripComboBox2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.ToolStripComboBox2.Name = "ToolStripComboBox2"
		Me.ToolStripComboBox2.Size = New System.Drawing.Size(100, 21)
		Me.ToolStripComboBox2.ToolTipText = "連動アプリ名"
		'
		'ToolStripComboBox3
		'
		Me.ToolStripComboBox3.AutoSize = False
		Me.ToolStripComboBox3.BackColor = System.Drawing.Color.LavenderBlush
		Me.ToolStripComboBox3.Items.AddRange(New Object() {"自", "手"})
		Me.ToolStripComboBox3.Name = "ToolStripComboBox3"
		Me.ToolStripComboBox3.Size = New System.Drawing.Size(38, 28)
		Me.ToolStripComboBox3.Text = "自"
		'
		'ToolStripButton2
		'
		Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
		Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton2.Name = "ToolStripButton2"
		Me.ToolStripButton2.Size = New System.Drawing.Size(39, 19)
		Me.ToolStripButton2.Text = "起動"
		'
		'ToolStripButton1
		'
		Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
		Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton1.Name = "ToolStripButton1"
		Me.ToolStripButton1.Size = New System.Drawing.Size(39, 19)
		Me.ToolStripButton1.Text = "登録"
		Me.ToolStripButton1.ToolTipText = "連携アプリ名の追加"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.AutoSize = False
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(16, 22)
		'
		'ToolStripComboBox1
		'
		Me.ToolStripComboBox1.AutoToolTip = True
		Me.ToolStripComboBox1.BackColor = System.Drawing.Color.NavajoWhite
		Me.ToolStripComboBox1.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.ToolStripComboBox1.Items.AddRange(New Object() {"ﾜﾝｸﾘｯｸ"})
		Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
		Me.ToolStripComboBox1.Size = New System.Drawing.Size(75, 22)
		Me.ToolStripComboBox1.Text = "ﾜﾝｸﾘｯｸ"
		Me.ToolStripComboBox1.ToolTipText = "ｸﾘｯｸ入力方式の選択"
		'
		'ToolStripButton3
		'
		Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
		Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton3.Name = "ToolStripButton3"
		Me.ToolStripButton3.Size = New System.Drawing.Size(23, 19)
		Me.ToolStripButton3.Text = "ToolStripButton3"
		Me.ToolStripButton3.ToolTipText = "連携アプリのデータ編集"
		'
		'ToolStripButton4
		'
		Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
		Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton4.Name = "ToolStripButton4"
		Me.ToolStripButton4.Size = New System.Drawing.Size(23, 19)
		Me.ToolStripButton4.Text = "ToolStripButton4"
		Me.ToolStripButton4.ToolTipText = "設定変更"
		'
		'ToolStripSeparator3
		'
		Me.ToolStripSeparator3.AutoSize = False
		Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
		Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 22)
		'
		'ToolStripButton5
		'
		Me.ToolStripButton5.AutoSize = False
		Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
		Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton5.Name = "ToolStripButton5"
		Me.ToolStripButton5.Size = New System.Drawing.Size(23, 19)
		Me.ToolStripButton5.Text = "ToolStripButton5"
		Me.ToolStripButton5.ToolTipText = "HP"
		'
		'ToolStripLabel1
		'
		Me.ToolStripLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.ToolStripLabel1.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.ToolStripLabel1.Name = "ToolStripLabel1"
		Me.ToolStripLabel1.Size = New System.Drawing.Size(35, 19)
		Me.ToolStripLabel1.Text = "v100"
		'
		'Button1
		'
		Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
		Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
		Me.Button1.Location = New System.Drawing.Point(216, 92)
		Me.Button1.Name = "Button1"
		Me.Button1.Size = New System.Drawing.Size(37, 34)
		Me.Button1.TabIndex = 20
		Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.ToolTip1.SetToolTip(Me.Button1, "文章の登録")
		Me.Button1.UseVisualStyleBackColor = True
		'
		'Button2
		'
		Me.Button2.BackColor = System.Drawing.Color.PaleGreen
		Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Button2.ForeColor = System.Drawing.Color.DeepPink
		Me.Button2.Location = New System.Drawing.Point(7, 29)
		Me.Button2.Name = "Button2"
		Me.Button2.Size = New System.Drawing.Size(41, 53)
		Me.Button2.TabIndex = 21
		Me.Button2.Text = "挿入"
		Me.Button2.UseVisualStyleBackColor = False
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(486, 72)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(61, 12)
		Me.Label4.TabIndex = 23
		Me.Label4.Text = " startKasol"
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Location = New System.Drawing.Point(496, 104)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(48, 12)
		Me.Label5.TabIndex = 23
		Me.Label5.Text = "myKasol"
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.Location = New System.Drawing.Point(466, 86)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(89, 12)
		Me.Label6.TabIndex = 23
		Me.Label6.Text = "selectKasol_long"
		'
		'CheckBox4
		'
		Me.CheckBox4.Appearance = System.Windows.Forms.Appearance.Button
		Me.CheckBox4.AutoSize = True
		Me.CheckBox4.Location = New System.Drawing.Point(253, 112)
		Me.CheckBox4.Name = "CheckBox4"
		Me.CheckBox4.Size = New System.Drawing.Size(91, 22)
		Me.CheckBox4.TabIndex = 28
		Me.CheckBox4.Text = "全文検索モード"
		Me.CheckBox4.UseVisualStyleBackColor = True
		'
		'Button3
		'
		Me.Button3.Location = New System.Drawing.Point(253, 89)
		Me.Button3.Name = "Button3"
		Me.Button3.Size = New System.Drawing.Size(79, 22)
		Me.Button3.TabIndex = 29
		Me.Button3.Text = "検索/全表示"
		Me.Button3.UseVisualStyleBackColor = True
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.Location = New System.Drawing.Point(348, 120)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(53, 12)
		Me.Label7.TabIndex = 30
		Me.Label7.Text = "検索件数"
		'
		'Button4
		'
		Me.Button4.Location = New System.Drawing.Point(409, 116)
		Me.Button4.Name = "Button4"
		Me.Button4.Size = New System.Drawing.Size(38, 21)
		Me.Button4.TabIndex = 31
		Me.Button4.Text = "削除"
		Me.Button4.UseVisualStyleBackColor = True
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.Location = New System.Drawing.Point(471, 40)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(38, 12)
		Me.Label8.TabIndex = 32
		Me.Label8.Text = "Label8"
		'
		'Form1
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.ActiveCaption
		Me.ClientSize = New System.Drawing.Size(453, 307)
		Me.Controls.Add(Me.Label8)
		Me.Controls.Add(Me.Button3)
		Me.Controls.Add(Me.CheckBox4)
		Me.Controls.Add(Me.Label7)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.Button4)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Button2)
		Me.Controls.Add(Me.ToolStrip1)
		Me.Controls.Add(Me.RichTextBox1)
		Me.Controls.Add(Me.ListView1)
		Me.Controls.Add(Me.PictureBox1)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.Button1)
		Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimumSize = New System.Drawing.Size(100, 150)
		Me.Name = "Form1"
		Me.Text = "LanroBex"
		Me.TopMost = True
		Me.TransparencyKey = System.Drawing.SystemColors.ActiveBorder
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ContextMenuStrip1.ResumeLayout(False)
		Me.ToolStrip1.ResumeLayout(False)
		Me.ToolStrip1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ToolStripComboBox2 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripComboBox3 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 切取りToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents コピーToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 貼付けToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 全選択ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 全文クリアToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
