''' <summary>
''' Drives the secondary forms through Kidou: the hover popup, adding and editing linked apps, and
''' the settings dialog. Each test opens Form1 over a fresh data folder and reaches the other form
''' through My.Forms' default instance. It then checks Form1's state, the data files and the message
''' boxes that Kidou records.
''' </summary>
Public Class FormsTests
	Const Bunrei As String = "ありがとう|かなの入力|きのう"

	<Fact>
	Public Sub Popup_ShowsHoveredKeyBesideKeyboardAndClickEntersCharacter()
		Using k As New Kidou(Bunrei)
			k.Hover(30, 90) 'か
			' Hovering at (30, 90), the same point that Key(0, 1) clicks, sets the key column and
			' row to 0 and 1.
			Assert.Equal({0, 1}, {CInt(k.f.iX), CInt(k.f.iY)})
			Assert.True(k.f.f2.Right < k.f.Left + 50 AndAlso k.f.f2.Top > k.f.Top)
			Dim klik = GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
			' (45, 15) lands in the second cell, so the popup enters the second character of that
			' key's row.
			klik.Invoke(k.f.f2, {New MouseEventArgs(MouseButtons.Left, 1, 45, 15, 0)}) '2マス目：き
			Assert.Equal("き", k.f.RichTextBox1.Text)
			Assert.Equal({"きのう"}, k.List())
			k.Klik(178, 170) 'ひ/カ
			k.Hover(30, 90)
			' After the kana toggle, (15, 45) hits the sixth cell of the same key's katakana row.
			klik.Invoke(k.f.f2, {New MouseEventArgs(MouseButtons.Left, 1, 15, 45, 0)}) '6マス目：ガ
			Assert.Equal("きガ", k.f.RichTextBox1.Text)
		End Using
	End Sub

	<Fact>
	Public Sub AddApp_AppendsToFileAndCombo_RefusesEmptyField()
		Using k As New Kidou(Bunrei)
			k.f.ToolStripButton1.PerformClick()
			Assert.False(k.f.ToolStripButton1.Enabled)
			Dim f3 As Form3 = LanroBex.My.MyProject.Forms.Form3
			f3.TextBox1.Text = "電卓"
			f3.TextBox2.Text = "calc"
			f3.Button1.PerformClick()
			' The empty third field stops the save before any write, so the prompt is the only
			' message.
			Assert.Equal({"表示名・プロセス名・起動先を入力してください"}, k.Messages)
			f3.TextBox3.Text = "calc.exe"
			f3.Button1.PerformClick()
			Assert.Equal({"メモ帳", "電卓"}, k.f.ToolStripComboBox2.Items.Cast(Of String).ToArray())
			Assert.Equal("メモ帳,notepad,notepad.exe" & vbCrLf & "電卓,calc,calc.exe" & vbCrLf, k.Yomu("ap_list.txt"))
			Assert.True(k.f.ToolStripButton1.Enabled)
		End Using
	End Sub

	<Fact>
	Public Sub EditApps_SavesAndReloads_RefusesLineWithoutThreeFields()
		Using k As New Kidou(Bunrei, "メモ帳,notepad,notepad.exe|電卓,calc,calc.exe")
			k.f.ToolStripButton3.PerformClick()
			Dim f4 As Form4 = LanroBex.My.MyProject.Forms.Form4
			Assert.Equal("メモ帳,notepad,notepad.exe" & vbCrLf & "電卓,calc,calc.exe" & vbCrLf, f4.TextBox1.Text)
			f4.TextBox1.Text = "電卓,calc"
			f4.Button1.PerformClick()
			Assert.StartsWith("表示名,プロセス名,起動先 の3項目が無い行があります", k.Messages(0))
			' The refused text leaves the file and the combo box as they were.
			Assert.Equal(2, k.f.ToolStripComboBox2.Items.Count)
			f4.TextBox1.Text = "電卓,calc,calc.exe" & vbCrLf
			f4.Button1.PerformClick()
			Assert.Equal({"電卓"}, k.f.ToolStripComboBox2.Items.Cast(Of String).ToArray())
			Assert.Equal("電卓,calc,calc.exe" & vbCrLf, k.Yomu("ap_list.txt"))
			' Form4 stays open after saving, so the test closes it here.
			f4.Close()
		End Using
	End Sub

	<Fact>
	Public Sub Settings_OkWritesBackAndRedrawsKeyboard()
		Using k As New Kidou(Bunrei)
			k.f.ToolStripButton4.PerformClick()
			Dim f5 As Form5 = LanroBex.My.MyProject.Forms.Form5
			Assert.Equal({205D, 133D, 63D, 12D}, {f5.NumericUpDown1.Value, f5.NumericUpDown2.Value, f5.NumericUpDown3.Value, f5.NumericUpDown7.Value})
			f5.NumericUpDown1.Value = 0
			f5.NumericUpDown6.Value = 255
			f5.NumericUpDown7.Value = 20
			f5.CheckBox1.Checked = True
			f5.CheckBox2.Checked = True
			f5.Button1.PerformClick()
			Assert.Equal({0, 255, 20}, {k.f.R, k.f.sub_B, k.f.moji_S})
			Assert.True(k.f.oto_Flug AndAlso k.f.clip_Yomi)
			' The keyboard's background is built from R, G and B, so R 0 with the default G 133
			' and B 63 gives (0, 133, 63).
			Assert.Equal(Color.FromArgb(0, 133, 63).ToArgb(), k.f.PictureBox1.BackColor.ToArgb())
		End Using
	End Sub
End Class
