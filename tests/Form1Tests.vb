''' <summary>
''' Exercises the keyboard form end to end through Kidou, which starts Form1 over a fresh data
''' folder, clicks keyboard coordinates and answers message boxes. Tests type with Key or Klik, then
''' check the text box, its selection, the phrase list, the files under data and the recorded
''' messages. Some tests start external processes or set the clipboard, so they depend on the
''' desktop session they run in. Settings carry over between Kidou instances only when settei_Reset
''' is False.
''' </summary>
Public Class Form1Tests
	''' <summary>
	''' Kidou stores these phrases one per line in vs_toroku.txt, and the list shows them in reverse
	''' file order.
	''' </summary>
	Const Bunrei As String = "ありがとう|かなの入力|お疲れさまです|しかし"

	<Fact>
	Public Sub Start_OpensBottomRightWithKeyboardPhrasesAndApps()
		Using k As New Kidou(Bunrei)
			Dim area = Screen.GetWorkingArea(k.f)
			Assert.Equal(area.Bottom - k.f.Height, k.f.Top)
			Assert.Equal(area.Right - k.f.Width, k.f.Left)
			' Column 1 of rows 0, 1, 12 and 24 holds あ, か, ア and A, matching the
			' twelve-rows-per-set layout that Form2 reads.
			Assert.Equal({"あ", "か", "ア", "A"}, {k.f.mojiDB(1, 0), k.f.mojiDB(1, 1), k.f.mojiDB(1, 12), k.f.mojiDB(1, 24)})
			Assert.Equal({"しかし", "お疲れさまです", "かなの入力", "ありがとう"}, k.List())
			Assert.Equal({"メモ帳"}, k.f.ToolStripComboBox2.Items.Cast(Of String).ToArray())
		End Using
	End Sub

	<Fact>
	Public Sub TypeKey_EntersAtCaretSelectsSpanAndFilters()
		Using k As New Kidou(Bunrei)
			k.Key(0, 1)
			k.Key(1, 0)
			Assert.Equal("かな", k.f.RichTextBox1.Text)
			' The typed characters stay selected as one span, and the list keeps only the phrases
			' that contain that span.
			Assert.Equal("かな", k.f.RichTextBox1.SelectedText)
			Assert.Equal({"かなの入力"}, k.List())
		End Using
	End Sub

	<Fact>
	Public Sub SwitchCharacters_KanaToggleAndLetters()
		Using k As New Kidou(Bunrei)
			k.Klik(178, 170) 'ひ/カ
			k.Key(0, 1)
			k.Klik(178, 190) '英記
			k.Key(0, 0)
			k.Klik(178, 170) '記号からひらがなへ
			k.Key(0, 1)
			' Each press of the kana key toggles, and from letters it goes back to hiragana, so
			' the three keys give カ, A and か.
			Assert.Equal("カAか", k.f.RichTextBox1.Text)
		End Using
	End Sub

	<Fact>
	Public Sub EditKeys_DelBsEnterUndoAndClear()
		Using k As New Kidou(Bunrei)
			Cursor.Position = k.f.PictureBox1.PointToScreen(New Point(100, 100))
			k.Key(0, 1)
			' Backspace on an unconfirmed span removes the whole selection.
			k.Klik(77, 10) 'BS：選択中のかなを消して空にする
			Kidou.Pump(500)
			Assert.Equal("", k.f.RichTextBox1.Text)
			k.Key(0, 1)
			k.Key(1, 0)
			k.Klik(178, 93) '無変：確定
			k.Klik(77, 10) 'BS
			Kidou.Pump(500)
			' After confirming, backspace deletes one character, so かな becomes か.
			Assert.Equal("か", k.f.RichTextBox1.Text)
			k.Klik(178, 138) '改行
			Kidou.Pump(500)
			' Carriage returns are dropped before comparing, so the check holds whether the break
			' is stored as LF or as CR LF.
			Assert.Equal("か" & vbLf, k.f.RichTextBox1.Text.Replace(vbCr, ""))
			k.f.RichTextBox1.SelectionStart = 0
			' With the caret at 0, Del removes the character after it and leaves the line break.
			k.Klik(27, 10) 'Del
			Kidou.Pump(500)
			Assert.Equal(vbLf, k.f.RichTextBox1.Text.Replace(vbCr, ""))
			k.Klik(177, 10) 'Clear
			k.Key(0, 0)
			k.Key(0, 1)
			' One undo step drops the last key press, leaving あ selected as the live span.
			k.Klik(127, 10) '1回戻し
			Assert.Equal("あ", k.f.RichTextBox1.Text)
			Assert.Equal("あ", k.f.RichTextBox1.SelectedText)
		End Using
	End Sub

	<Fact>
	Public Sub ConvertAndConfirm_SelectsConvertedSpanSearchesAndRestartsAtIt()
		Using k As New Kidou(Bunrei)
			k.Key(0, 1)
			k.Key(1, 0)
			k.Klik(178, 48) '変換
			Assert.True(k.f.kanji_Flug)
			k.Klik(178, 93) '確定検索
			' Confirm-search keeps the converted span selected and filters the list by it.
			Assert.Equal("かな", k.f.RichTextBox1.SelectedText)
			Assert.Equal({"かなの入力"}, k.List())
			k.Key(0, 0)
			' The next key starts a new span after the confirmed text, so only あ is selected.
			Assert.Equal("かなあ", k.f.RichTextBox1.Text)
			Assert.Equal("あ", k.f.RichTextBox1.SelectedText)
		End Using
	End Sub

	<Fact>
	Public Sub SearchPhrases_FullTextHeadModeAndShowAll()
		Using k As New Kidou(Bunrei)
			k.Key(0, 1)
			' Full-text search matches か anywhere in a phrase; head mode matches only at the
			' start.
			Assert.Equal({"しかし", "かなの入力"}, k.List())
			k.f.CheckBox4.Checked = True
			Assert.Equal("先頭検索モード", k.f.CheckBox4.Text)
			Assert.Equal({"かなの入力"}, k.List())
			k.Klik(177, 10) 'Clear
			k.f.Button3.PerformClick()
			' Button3 lists every phrase, and Label7 shows the count.
			Assert.Equal(4, k.List().Length)
			Assert.Equal("4件", k.f.Label7.Text)
		End Using
	End Sub

	<Fact>
	Public Sub Register_RefusesEmptyAndDuplicate()
		Using k As New Kidou(Bunrei)
			k.f.Button1.PerformClick()
			k.f.RichTextBox1.Text = "お疲れさまです"
			k.f.Button1.PerformClick()
			Assert.Equal({"登録文章がありません", "すでに同一文章が登録されています。"}, k.Messages)
			' Both refusals leave the file exactly as Kidou wrote it.
			Assert.Equal(Bunrei.Replace("|", vbCrLf) & vbCrLf, k.Yomu("vs_toroku.txt"))
			k.f.RichTextBox1.Text = "いつも" & vbCrLf & "どうも" 'コピー取り込みの改行
			k.f.Button1.PerformClick()
			k.f.Button1.PerformClick()
			' Text with CR LF registers once, and the second press finds it already stored.
			Assert.Equal({"<登録しました>", "すでに同一文章が登録されています。"}, k.Messages.Skip(3))
		End Using
	End Sub

	<Fact>
	Public Sub Register_YesSavesWithBreaksNoKeeps()
		Using k As New Kidou(Bunrei)
			k.f.RichTextBox1.Text = "いつも" & vbLf & "どうも"
			k.Kotae = DialogResult.No
			k.f.Button1.PerformClick()
			Assert.Equal(4, k.List().Length)
			k.Kotae = DialogResult.Yes
			k.f.Button1.PerformClick()
			Assert.Equal("<登録しました>", k.Messages.Last())
			Assert.Equal("いつも" & Environment.NewLine & "どうも", k.List()(0).Replace(vbLf, Environment.NewLine))
			' The line break is saved in the file as Chr(1) and shown in the list as LF.
			Assert.EndsWith("しかし" & vbCrLf & "いつも" & Chr(1) & "どうも" & vbCrLf, k.Yomu("vs_toroku.txt"))
		End Using
		Using k As New Kidou(Nothing) 'vs_toroku.txtがまだない
			k.f.RichTextBox1.Text = "はじめて"
			k.f.Button1.PerformClick()
			Assert.Equal("はじめて" & vbCrLf, k.Yomu("vs_toroku.txt"))
		End Using
	End Sub

	<Fact>
	Public Sub UsePhrase_ReplacesTypedSpan()
		Using k As New Kidou(Bunrei)
			k.Key(0, 0)
			k.Klik(178, 93) '無変：確定
			k.Key(0, 1)
			k.f.ListView1.Items(1).Selected = True
			' Typing か filters the rows to しかし and かなの入力; picking the second replaces only the
			' unconfirmed か, after the confirmed あ.
			Assert.Equal("あかなの入力", k.f.RichTextBox1.Text)
		End Using
	End Sub

	<Fact>
	Public Sub DeletePhrase_NoRowSelectedNoAndYes()
		Using k As New Kidou(Bunrei)
			k.f.Button4.PerformClick()
			Assert.Equal({"削除する行を選択してください"}, k.Messages)
			k.f.ListView1.Items(1).Selected = True
			k.Kotae = DialogResult.No
			k.f.Button4.PerformClick()
			Assert.Equal(4, k.List().Length)
			k.Kotae = DialogResult.Yes
			k.f.Button4.PerformClick()
			Assert.Equal({"お疲れさまです　を削除してもよろしいですか？", "<削除しました>"}, k.Messages.Skip(2))
			Assert.Equal({"しかし", "かなの入力", "ありがとう"}, k.List())
			' The file keeps oldest-first order, which is the reverse of the list.
			Assert.Equal("ありがとう" & vbCrLf & "かなの入力" & vbCrLf & "しかし" & vbCrLf, k.Yomu("vs_toroku.txt"))
		End Using
	End Sub

	<Fact>
	Public Sub Insert_NoLinkedAppRunningGetsItsMessageAndPastesNothing()
		Using k As New Kidou(Bunrei)
			k.Key(0, 0)
			k.f.ToolStripComboBox2.Text = "メモ帳"
			k.f.ToolStripComboBox3.Text = "手"
			k.f.Button2.PerformClick()
			Assert.False(k.f.no_app)
			k.f.ToolStripComboBox3.Text = "自"
			k.f.Button2.PerformClick()
			' In manual mode no_app stays False; in automatic mode no linked app is found, so
			' nothing is pasted and the text stays as it was.
			Assert.Equal({"notepad が起動していない場合は、少し待ってから起動実行してください" & vbCrLf & "起動している場合は、文章挿入位置をクリックしてから挿入を実行してください", "連携できるアプリが起動してません。または、アプリが最小化（アイコン化）されています。"}, k.Messages)
			Assert.False(k.f.soNyu_Flug)
			Assert.Equal("あ", k.f.RichTextBox1.Text)
		End Using
	End Sub

	<Fact>
	Public Sub Launch_StartsPickedAppThenSaysAlreadyRunning()
		Dim tmp As String = IO.Path.GetTempPath()
		' A copy of sleep under its own name gives a process name the test can find and kill, and
		' the script execs it so that name is what actually runs.
		IO.File.Copy("/bin/sleep", tmp & "lrbx_sleep", True)
		IO.File.WriteAllText(tmp & "lrbx_kidou", "#!/bin/sh" & vbLf & "exec " & tmp & "lrbx_sleep 30" & vbLf)
		Process.Start("chmod", "+x " & tmp & "lrbx_kidou").WaitForExit()
		Dim sleeps = Function() Process.GetProcesses().Where(Function(p) IO.Path.GetFileName(p.ProcessName) = "lrbx_sleep").ToArray()
		Using k As New Kidou(Bunrei, Nothing) 'ap_list.txtがない
			k.f.ToolStripComboBox2.Text = "メモ帳"
			k.f.ToolStripButton2.PerformClick()
			Assert.Equal({"データファイルがありません"}, k.Messages)
		End Using
		Using k As New Kidou(Bunrei, "メモ帳,notepad,notepad.exe|テスト,lrbx_sleep," & tmp & "lrbx_kidou")
			k.f.oto_Flug = True
			k.f.ToolStripComboBox2.Text = "メモ帳"
			k.f.ToolStripButton2.PerformClick()
			k.f.ToolStripComboBox2.Text = "テスト"
			k.f.ToolStripButton2.PerformClick()
			' The launch button is disabled right after a launch.
			Assert.False(k.f.ToolStripButton2.Enabled)
			Assert.NotEmpty(sleeps())
			k.f.ToolStripComboBox2.Text = "メモ帳"
			' Changing the selection away and back lets the button act again, and the second
			' launch only reports the running process.
			k.f.ToolStripComboBox2.Text = "テスト"
			k.f.ToolStripButton2.PerformClick()
			Assert.Equal({"データファイルがありません", "テスト(lrbx_sleep)はすでに起動しています"}, k.Messages)
		End Using
		' The sleep processes outlive the form, so the test kills them.
		For Each p As Process In sleeps()
			p.Kill()
		Next
	End Sub

	<Fact>
	Public Sub CopyImport_TextCopiedElsewhereIsOfferedOwnCopyIsNot()
		Using k As New Kidou(Bunrei)
			k.f.clip_Yomi = True
			Process.Start("xdotool", "windowfocus " & k.f.Handle.ToString()).WaitForExit() 'LanroBexがアクティブ
			Kidou.Pump()
			k.f.RichTextBox1.Text = "かな"
			k.f.全選択ToolStripMenuItem.PerformClick()
			k.f.コピーToolStripMenuItem.PerformClick()
			Kidou.Pump(1200)
			' Copying inside LanroBex while it is the active window raises no prompt.
			Assert.Empty(k.Messages)
			Process.Start("xdotool", "windowfocus 1").WaitForExit() 'ほかのアプリがアクティブ
			Dim xsel As Process = Process.Start(New ProcessStartInfo("xsel", "--clipboard --input --nodetach") With {.UseShellExecute = False, .RedirectStandardInput = True}) '--nodetach: xselをテストの子にしておく（切り離すとinitが遅れて回収するゾンビを、Form1のProcess一覧が拾う）
			xsel.StandardInput.Write("ほかのアプリの文")
			xsel.StandardInput.Close()
			Kidou.Pump(1500)
			Assert.Equal("ほかのアプリの文", k.f.RichTextBox1.Text)
			' A copy made in another window is put into the box and walked through both
			' registration prompts, each answered Yes.
			Assert.Equal({"コピー文章を登録しますか？", "<下記の文例を登録しますがよろしいですが？>" & vbCrLf & "ほかのアプリの文", "<登録しました>"}, k.Messages)
			Assert.Equal("ほかのアプリの文", k.List()(0))
		End Using
	End Sub

	<Fact>
	Public Sub BoxMenu_CutCopyPasteSelectAllClearUndo()
		Using k As New Kidou(Bunrei)
			k.f.RichTextBox1.Text = "あな"
			k.f.全選択ToolStripMenuItem.PerformClick()
			Assert.Equal("あな", k.f.RichTextBox1.SelectedText)
			k.f.コピーToolStripMenuItem.PerformClick()
			Assert.Equal("あな", Clipboard.GetText())
			k.f.RichTextBox1.Select(0, 1)
			k.f.切取りToolStripMenuItem.PerformClick()
			Assert.Equal("な", k.f.RichTextBox1.Text)
			Assert.Equal("あ", Clipboard.GetText())
			k.f.UndoToolStripMenuItem.PerformClick()
			Assert.Equal("あな", k.f.RichTextBox1.Text)
			k.f.RichTextBox1.Select(2, 0)
			k.f.貼付けToolStripMenuItem.PerformClick()
			Assert.Equal("あなあ", k.f.RichTextBox1.Text)
			k.f.全文クリアToolStripMenuItem.PerformClick()
			Assert.Equal("", k.f.RichTextBox1.Text)
		End Using
	End Sub

	<Fact>
	Public Sub Settings_SavedAtCloseRestoredAtNextStart()
		Using k As New Kidou(Bunrei)
			k.f.R = 10
			k.f.sub_G = 20
			k.f.moji_S = 14
			k.f.oto_Flug = True
			k.f.clip_Yomi = True
			k.f.CheckBox4.Checked = True
			k.f.ToolStripComboBox2.Text = "メモ帳"
			k.f.ToolStripComboBox3.Text = "手"
		End Using
		Using k As New Kidou(Bunrei, settei_Reset:=False)
			Assert.Equal({10, 20, 14}, {k.f.R, k.f.sub_G, k.f.moji_S})
			Assert.True(k.f.oto_Flug AndAlso k.f.clip_Yomi AndAlso k.f.blnKensaku)
			Assert.Equal("先頭検索モード", k.f.CheckBox4.Text)
			Assert.Equal("notepad", k.f.ap_Name)
			Assert.Equal("手", k.f.ToolStripComboBox3.Text)
			' R comes from the saved settings, while G and B keep their defaults of 133 and 63.
			Assert.Equal(Color.FromArgb(10, 133, 63).ToArgb(), k.f.PictureBox1.BackColor.ToArgb())
		End Using
	End Sub

	<Fact>
	Public Sub Sounds_KeyAndFunctionKeysPlayAndStillWork()
		Using k As New Kidou(Bunrei)
			k.f.oto_Flug = True
			k.Key(0, 1)
			k.Klik(178, 170) 'ひ/カ
			k.Key(0, 1)
			Assert.Equal("かカ", k.f.RichTextBox1.Text)
		End Using
	End Sub
End Class
