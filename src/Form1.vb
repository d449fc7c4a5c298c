' Runs an on-screen Japanese soft keyboard that types into RichTextBox1, narrows a saved phrase
' list as you type, and sends the finished text to another running application. A click on
' PictureBox1 is mapped to a key, a function button or a top-row control. Key text is spliced in
' at myKasol, and the run typed since startKasol is selected and used as the search term for
' ListView1. Conversion, Delete, Backspace, Enter and the paste into the target window are all
' sent as synthetic keystrokes through keybd_event, so the SelectionChanged handler resynchronises
' the cursor fields from the caret, guarded by kasolFlug and kanji_Flug. Phrases live in
' data\vs_toroku.txt and target applications in data\ap_list.txt, both Shift_JIS, and settings are
' read in Form1_Load and written back in Form1_FormClosed.
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D

Public Class Form1
    Dim viewer As MyClipboardViewer
    Public Const WM_IME_CHAR As Integer = 646
    Public Const WM_SETTEXT As Integer = 12
	Public Declare Function SendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal Msg As Integer, ByVal wParam As Integer, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lParam As String) As Integer '外部API参照のための宣言Sendmessag()
    ''' <summary>
    ''' IsIconic is the user32 test for a minimised window; s_Process_chu and s_Auto_Change use it
    ''' to skip or report target windows that are iconified.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="IsIconic")> _
    Public Shared Function IsIconic(ByVal hWnd As IntPtr) As Boolean
    End Function
	Public Declare Sub keybd_event Lib "user32.dll" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Integer, ByVal dwExtraInfo As IntPtr) 'キー入力の送信
	Public Const KEYEVENTF_KEYUP As Integer = 2
	'仮想キーvkの押下（0）・離す（1）をフォーカスのあるウィンドウに送る
	Public Sub KeyEvent(ByVal vk As Byte, ByVal upDown As Integer)
		' Any upDown other than 0 sends a key-up, so callers pair a 0 call with a 1 call. The
		' keystroke goes to whatever window has focus, which is why callers first focus
		' RichTextBox1 or activate the target.
		keybd_event(vk, 0, If(upDown = 0, 0, KEYEVENTF_KEYUP), IntPtr.Zero)
	End Sub
	''' <summary>
	''' Set only as the last step of Form1_Load. Until then ToolStripComboBox2_TextChanged does
	''' nothing, and OnClipBoardChanged clears the clipboard and returns.
	''' </summary>
	Public load_start_Flug As Boolean = False '画面表示準備status
	''' <summary>
	''' Bounds are 0..10 by 0..35, giving eleven fields per row and 36 rows, drawn as blocks of
	''' twelve for hiragana, katakana and symbols. Column 0 holds the numeric key code matched on
	''' click; column 1 holds the text drawn on the key and inserted.
	''' </summary>
	Public mojiDB(10, 35) As String '文字データ配列　（１０列の項目で５０音のデータ）
	''' <summary>
	''' Last pointer position over PictureBox1. MouseMove writes it, and the click handler reads it
	''' back as the hit point.
	''' </summary>
	Public ko_form_ichi_x As Integer	'カーソル位置　N
	Public ko_form_ichi_y As Integer	'カーソル位置　N
	Public h As Integer, w As Integer 'デスクトップの高さと幅
    Public f2 As New Form2 'ソフトキーボード非表示時の位置参照用表示メニュー
	''' <summary>
	''' Column (0..2) and row (0..3) of the key last hit or hovered; s_ichiChu also uses them to
	''' place f2.
	''' </summary>
	Public iX As Int16 '文字ボタン参照時の配列要素数（横）
	Public iY As Int16 '文字ボタン参照時の配列要素数（縦）
	''' <summary>
	''' Scale of PictureBox1 against a 205 by 215 design layout, recomputed in form_reSize. Every
	''' hit test and drawing coordinate multiplies its design value by these.
	''' </summary>
	Public HirituX As Single 'フォームのサイズ変更にたいしての倍率　横
	Public HirituY As Single 'フォームのサイズ変更にたいしての表示文字ポイント倍率
	''' <summary>
	''' HirituY floored at 0.8. It sets the key font size and the size and position of f2, so text
	''' stays readable on a short keyboard.
	''' </summary>
	Public hirituYmin As Single 'Y方向の倍率が小さい時、文字が読めない大きさになる場合の倍率調整
	''' <summary>
	''' Rows of ap_list.txt, indexed (field, row). Field 0 is the display name in
	''' ToolStripComboBox2, field 1 the process name matched against running processes, and field 2
	''' the value handed to Process.Start. Stays Nothing when the file is missing.
	''' </summary>
	Public apDB(,) As String '連動アプリディー・ビー
	Public ap_Name As String '連動アプリの実体名
	Public ap_Hyoji_Name As String '連動アプリの表示名
	Public lnghWndTarget As Integer
	''' <summary>
	''' Set by s_Auto_Change when no listed application was found; s_Process_chu reads and clears
	''' it.
	''' </summary>
	Public ap_noChang_Flug As Boolean   'Boolean値自動から手動変更フラグ
	''' <summary>
	''' Set after a successful insertion. The next typed key or list selection clears RichTextBox1
	''' before adding to it.
	''' </summary>
	Public soNyu_Flug As Boolean 'RichTextBoxのクリア要否制御
	''' <summary>
	''' Cursor model shared by the editing routines: myKasol is the insertion point, startKasol the
	''' start of the run typed since the last reset, and selectKasol_long its length. Normally
	''' myKasol = startKasol + selectKasol_long, and that run is the search term.
	''' </summary>
	Public myKasol As Int16 'フォーカス位置
	Public startKasol As Int16 'フォーカス位置
	''' <summary>
	''' Start of the reading handed to the IME, captured by s_kanjiHenkan on the first conversion
	''' press.
	''' </summary>
	Dim henkanji_starKasol As Int16 '変換字選択開始位置
	Public selectKasol_long As Int16 'フォースからのバイト位置
	''' <summary>
	''' Reading length at that same moment; together with henkanmae_bun_Long it lets s_kanjiKensaku
	''' work out the converted length.
	''' </summary>
	Dim henkanji_selectKasol_long As Int16 '変換字のフォースからのバイト数
	''' <summary>
	''' True while code rewrites RichTextBox1 itself, so the SelectionChanged handler does not
	''' overwrite the cursor fields in the middle of an update.
	''' </summary>
	Dim kasolFlug As Boolean = False 'カーソル関連のプロシージャ実行true or false
	''' <summary>
	''' True from a 変換 press until the conversion is confirmed, returned or cleared. While it is set
	''' the caret is not read back, hover handling stops, and a list selection replaces the
	''' converted span.
	''' </summary>
	Public kanji_Flug As Boolean = False	'漢字変換時TRUE
	Dim henkan_kanji_Flug As Boolean = False	'漢字選択検索時true
    ''' <summary>
    ''' Length of the converted word, computed in s_kanjiKensaku; it is also the span replaced in
    ''' ListView1_SelectedIndexChanged during conversion.
    ''' </summary>
    Dim sMojiLength As Int16 '変換後の漢字の長さ
	Dim henkanmae_bun_Long As Int16 '変換する前の文章の長さ
	''' <summary>
	''' Set by s_Process_chu and s_Auto_Change when the target cannot be used; Button2_Click_1
	''' clears it and abandons the insertion.
	''' </summary>
	Public no_app As Boolean ' ユーザーがアプリをアイコン化しているときのエラーメッセージのイベント制御true or false
	''' <summary>
	''' Saved phrases in file order. The array starts empty rather than Nothing, so UBound is -1 and
	''' every loop over it does nothing when no phrase exists. Lists show it newest first.
	''' </summary>
	Public strBunrei() As String = {}
	Public blnKensaku As Boolean 'true:先頭一致検索
	''' <summary>
	''' Index within ListView1 (display order, not strBunrei order) of the last selected row;
	''' Button4_Click uses it to find the phrase to delete.
	''' </summary>
	Dim Gyoselected As Int32
	''' <summary>
	''' Set when s_kanjiKensaku confirms a conversion. The next keyboard click then restarts the
	''' search run at the caret, and s_himoji_Modoshi refuses to undo while it is set.
	''' </summary>
	Public kanji_False_Flug As Boolean
	Public clip_Yomi As Boolean ' コピー文章の取り込み取り込みのオン・オフ
	''' <summary>
	''' While True, OnClipBoardChanged ignores clipboard changes made by this form's own paste loop
	''' and cut/copy menus, and Button2_Click_1 refuses to start a second insertion.
	''' </summary>
	Public clip_api_flug As Boolean   'コピー文章を取り込み一覧に登録とカットコーピーAPI使用をフラグによって制御
    Public R As Short, G As Short, B As Short ' ソフトウェアキーの文字ボタンの色設定
    Public moji_S As Short = 12
    Public sub_R As Short, sub_G As Short, sub_B As Short 'ソフトウェアキーの文字ボタンの文字色設定
    ''' <summary>
    ''' A value of 0, 1 or 2 selects the hiragana, katakana or symbol block. It adds moji_type*100
    ''' to the key code and picks row offset 0, 12 or 24 when painting.
    ''' </summary>
    Public moji_type As Short 'ソフトウェアボタン文字ひらがな
    Public oto_Flug As Boolean 'ソフトウェアキーの音オン オフ制御フラグ
    ''' <summary>
    ''' While True, Paint returns at once and CheckBox4_CheckedChanged ignores the Checked changes
    ''' made by Form1_Load.
    ''' </summary>
    Public startFlug As Boolean '起動時関数不動作フラグ（起動時に関数が発生し画面が真っ黒けになる瞬間が有る問題解決）
    ''' <summary>
    ''' Both data files resolve under this folder plus \data\, so they follow the process working
    ''' directory at start-up.
    ''' </summary>
    Public my_Path As String 'カレントディレクトリの取得を一回にする
    ''' <summary>
    ''' Saved PictureBox1 height from settings; Form1_Load divides it by 215 to get the initial
    ''' HirituY.
    ''' </summary>
    Private p_Height As Int16 'フォームのサイズ割合計算値記憶用
	''' <summary>
	''' Writes back what Form1_Load reads: colours, font size, search mode, clipboard capture,
	''' target name and mode, sizes and sound. kubun stores True for automatic (自) and False for
	''' manual (手); size and ph restore the window height and keyboard scale on the next start.
	''' </summary>
	Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		'設定の記憶（テキトー）
		My.Settings.r = R
		My.Settings.g = G
		My.Settings.b = B
		My.Settings.sr = sub_R
		My.Settings.sg = sub_G
		My.Settings.sb = sub_B
		My.Settings.moji = moji_S
		My.Settings.blnKensaku = blnKensaku
		My.Settings.clip = clip_Yomi
		My.Settings.apName = ToolStripComboBox2.Text
		If ToolStripComboBox3.Text = "手" Then
			My.Settings.kubun = False
		Else
			My.Settings.kubun = True
		End If
		My.Settings.size = CShort(Me.Height)
		My.Settings.oto = oto_Flug
		My.Settings.ph = CShort(PictureBox1.Height)
	End Sub
	''' <summary>
	''' Order matters here. The key table and application list are read, the phrase list shown,
	''' settings applied and the window docked, and only then is load_start_Flug raised so that
	''' combo and clipboard events start acting.
	''' </summary>
	Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Suppresses painting and the CheckBox4 handler while the controls below are set from
        ' settings.
        startFlug = True
        my_Path = System.IO.Directory.GetCurrentDirectory()
		'文字DBの内容表示
		Dim mojiCount As Int32 = 0  '検索
		Dim cnt1 As Int32   'ループカウンタ　見栄えナシ
        Dim mojigyo() As String
        Dim moji() As String
        '文字データの読み込み
        Dim str As String = My.Resources.shumoji
		' CType of the two-character vbCrLf to Char keeps only the carriage return, so the
		' resource is split on CR. Each line must have at least eleven #-separated fields, and
		' there can be no more lines than the 36 rows of mojiDB.
		mojigyo = str.Split(CType(vbCrLf, Char)) '改行で配列化
		For cnt1 = LBound(mojigyo) To UBound(mojigyo)
			moji = mojigyo(cnt1).Split("#"c)
			mojiDB(0, mojiCount) = moji(0)
			mojiDB(1, mojiCount) = moji(1)
			mojiDB(2, mojiCount) = moji(2)
			mojiDB(3, mojiCount) = moji(3)
			mojiDB(4, mojiCount) = moji(4)
			mojiDB(5, mojiCount) = moji(5)
			mojiDB(6, mojiCount) = moji(6)
			mojiDB(7, mojiCount) = moji(7)
			mojiDB(8, mojiCount) = moji(8)
			mojiDB(9, mojiCount) = moji(9)
			mojiDB(10, mojiCount) = moji(10)
			mojiCount += 1
		Next
		' ToolStripComboBox2_TextChanged does nothing until load_start_Flug is set, so ap_Name
		' is resolved in s_apYomikomi from the saved display name.
		ap_Hyoji_Name = My.Settings.apName
		s_apYomikomi()
		' 割り込みリストビュー見出し
		ListView1.Columns.Add("登録文章", 300, HorizontalAlignment.Left)
		' データファイルのリストビューの表示
		s_yousoFile()

        '設定の読み込みテキトウ
        R = My.Settings.r
        G = My.Settings.g
        B = My.Settings.b
        sub_R = My.Settings.sr
        sub_G = My.Settings.sg
        sub_B = My.Settings.sb
        moji_S = My.Settings.moji
        blnKensaku = My.Settings.blnKensaku
		' Setting Checked here raises CheckedChanged, which startFlug turns into a no-op, so the
		' label and colour are set directly.
		If blnKensaku = True Then
			CheckBox4.Checked = True
			CheckBox4.Text = "先頭検索モード"
			CheckBox4.BackColor = Color.LightPink
		Else
			CheckBox4.Checked = False
			CheckBox4.Text = "全文検索モード"
			CheckBox4.BackColor = Color.AliceBlue
		End If
		clip_Yomi = My.Settings.clip
		ToolStripComboBox2.Text = My.Settings.apName
		If My.Settings.kubun = False Then
			ToolStripComboBox3.Text = "手"
		Else
			ToolStripComboBox3.Text = "自"
		End If
		Me.Height = My.Settings.size
		' スクリーンの幅と高さ取得（仕事関して）
		h = Screen.GetWorkingArea(Me).Height   'デスクトップの高さ
		w = Screen.GetWorkingArea(Me).Width 'デスクトップの幅
		'フォームの位置（横ワークエリアの下段）
		Me.Top = h - Me.Height
		Me.Left = w - Me.Width
		'==アクティブ非表示型フォームの表示座標を決める=========================================
        f2.Opener = Me '座標取得のためのフォーム指定
        f2.Show()
		p_Height = My.Settings.ph
		' Only HirituY is set here, from the saved height; HirituX comes from form_reSize when
		' PictureBox1 is resized. For example, a saved height of 172 gives 0.8, while 150 gives
		' about 0.70, which is floored to 0.8 for hirituYmin.
		HirituY = p_Height / 215
		If HirituY < 0.8 Then
			hirituYmin = 0.8
		Else
			hirituYmin = HirituY
		End If
		' f2 is kept at 150 by 60 design units scaled by hirituYmin, for example 180 by 72 at 1.2.
		f2.Height = 60 * hirituYmin
		f2.Width = 150 * hirituYmin
		oto_Flug = My.Settings.oto
        startFlug = False
		' Raised last so that the earlier programmatic ToolStripComboBox2.Text changes do not fire
		' the lookup.
		load_start_Flug = True
	End Sub
	'連動アプリのデータの取り込み（Form3・Form4の保存後にも読み直す）
	Public Sub s_apYomikomi()
		Dim mojiCount As Int32
		Dim cnt1 As Int32
		Dim moji() As String
		Dim mojicsvExists As Boolean
        Dim mojiPath As String
        Dim mojisr As IO.StreamReader ' ストリームリーダー
		' Clearing first keeps a re-read from duplicating entries in the combo list.
		ToolStripComboBox2.Items.Clear()
        mojicsvExists = System.IO.File.Exists(my_Path & "\data\ap_list.txt") 'ファイルがあるか無いかのチェック。
        If mojicsvExists = False Then
        Else
            'ファイルが存在する場合の処理。
            mojiPath = my_Path & "\data\ap_list.txt"
            mojisr = Nothing
            mojisr = New IO.StreamReader(mojiPath, System.Text.Encoding.GetEncoding("shift_jis"))
            mojiCount = 0
            While mojisr.EndOfStream = False
                Dim strStream As String = mojisr.ReadLine
                ' Each line holds display name, process name and launch target separated by
                ' commas, and must have at least three fields.
                moji = strStream.Split(","c)
                ' ReDim Preserve can only grow the last dimension, which is why rows are the
                ' second index.
                ReDim Preserve apDB(2, mojiCount)
                apDB(0, mojiCount) = moji(0)
                apDB(1, mojiCount) = moji(1)
                apDB(2, mojiCount) = moji(2)
                mojiCount += 1
            End While
            If (mojisr Is Nothing) = False Then
                mojisr.Close()
                mojisr.Dispose()
            End If
			' Every entry is added to the combo list. The entry whose display name equals
			' ap_Hyoji_Name also sets ap_Name and the combo text; if several match, the last one
			' wins.
			For cnt1 = 0 To apDB.GetUpperBound(1)
				If ap_Hyoji_Name = apDB(0, cnt1) Then
					ap_Name = apDB(1, cnt1)
					ToolStripComboBox2.Text = apDB(0, cnt1)
				End If
				ToolStripComboBox2.Items.Add(apDB(0, cnt1))
			Next
        End If
	End Sub
	Private Sub s_yousoFile()
		Try
			Const outSample As String = "vs_toroku.txt"
			Dim tSample As String
			Dim bunExists As Boolean
			Dim bunsr As IO.StreamReader
			Dim bunpath As String
			Dim bunforCnt As Int32
			' When the file is missing or holds no phrase, strBunrei stays empty.
			' Read errors are swallowed.
			bunExists = System.IO.File.Exists(my_Path & "\data\" & outSample) 'ファイルがあるか無いかのチェック。
			If bunExists = False Then
			Else
				bunpath = my_Path & "\data\" & outSample
				bunforCnt = 0
				tSample = ""
				bunsr = New IO.StreamReader(bunpath, System.Text.Encoding.GetEncoding("shift_jis"))
				Do Until bunsr.EndOfStream
					ReDim Preserve strBunrei(bunforCnt)
					tSample = bunsr.ReadLine()
					' Chr(1) is the stored form of a line break inside a phrase (see
					' s_yousodatahozon), so each file line becomes one phrase that may span
					' several lines.
					tSample = tSample.Replace(Chr(1), Environment.NewLine)
					strBunrei(bunforCnt) = tSample
					bunforCnt = bunforCnt + 1
				Loop
				If (bunsr Is Nothing) = False Then
					bunsr.Close()
					bunsr.Dispose()
				End If
				' The list is filled only when the file exists.
				s_Listtenkai()
			End If
		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Shows every phrase with the newest (last in strBunrei) first; BeginUpdate and EndUpdate stop
	''' the control from redrawing for each item.
	''' </summary>
	Private Sub s_Listtenkai()
		ListView1.Items.Clear()
		ListView1.BeginUpdate() 'リストビューの描写を一時停止
		For cnt1 As Integer = UBound(strBunrei) To 0 Step -1
			ListView1.Items.Add(strBunrei(cnt1))
		Next
		ListView1.EndUpdate() 'リストビューの描写を再開
	End Sub
	''' <summary>
	''' The hit point is the last MouseMove position. It is tested in order against key cells,
	''' function column rows 0..2, ひ/カ, 英記, then the top control row, and the first match acts and
	''' returns.
	''' </summary>
	Private Sub PictureBox1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseClick
		' After a confirmed conversion, the first click restarts the search run at the caret with
		' an empty selection, so the next key begins a new search term.
		If kanji_False_Flug = True Then
			kanji_False_Flug = False
			If myKasol < 0 Then Exit Sub
			startKasol = myKasol	'変換開始位置
			selectKasol_long = 0							'変換対象文字長さ
			RichTextBox1.Focus()												'文章表示RichTextBox1にフォーカス
			RichTextBox1.Select(startKasol, selectKasol_long)								'フォーカスの位置
		End If
		Dim mausX As Integer
		Dim mausY As Integer
		'-------------------------------------------
		'ソフトキーボードのキーマトリックス認識
		'-------------------------------------------
		For cntX As Int16 = 0 To 2
			For cntY As Int16 = 0 To 3
				' Cell (cntX, cntY) covers x in ((5+50*cntX)*HirituX, (55+50*cntX)*HirituX] and y
				' in ((25+45*cntY)*HirituY, (65+45*cntY)*HirituY). At scale 1, a point (60, 80)
				' falls in column 1, row 1.
				If ko_form_ichi_x > (5 + 50 * cntX) * HirituX AndAlso ko_form_ichi_x <= (5 + 50 * cntX + 50) * HirituX AndAlso ko_form_ichi_y > (25 + 45 * cntY) * HirituY AndAlso ko_form_ichi_y < (25 + 45 * cntY + 40) * HirituY Then
					iX = cntX
					iY = cntY
					Dim gr As Graphics
					gr = PictureBox1.CreateGraphics()
					'色、座標、幅、高さを指定して四角を描く
					gr.FillRectangle(Brushes.HotPink, (9 + 50 * cntX) * HirituX, (29 + 45 * cntY) * HirituY, 43 * HirituX, 40 * hirituYmin)
					'Graphicsオブジェクトのリソースを解放する
					gr.Dispose()
					Dim moji As String = ""
					Dim sCnt As Int16
					For sCnt = 0 To UBound(mojiDB, 2)
						' Key code is 10*column + row + 10 + 100*moji_type, compared with column 0
						' of each table row; for example, column 1, row 1 in katakana gives
						' 10+1+10+100 = 121. A click on a cell with no matching row draws the
						' flash and returns.
						If ((iX * 10 + iY + 10) + moji_type * 100) = CDbl(mojiDB(0, sCnt)) Then
							moji = mojiDB(1, sCnt)
							'#### カーソル制御 ##########################################################################################
							'漢字の候補表示中に文字ボタンが押された場合は漢字を確定扱いにする
							If kanji_Flug = True Then
								s_Kakutei()
							End If
							' 文字表示及びカーソル移動・変換文字の拡張検索
							s_Kaku(moji)
							' DoEvents lets the text box repaint before the click sound, which
							' blocks until it finishes.
							Application.DoEvents()
							If oto_Flug = True Then My.Computer.Audio.Play(My.Resources.po, AudioPlayMode.WaitToComplete)
							'#### 再アクティブ #######################################################
							PictureBox1.Refresh()
							Exit Sub
						End If
					Next
					Exit Sub
				End If
			Next
		Next
		'============================================
		mausX = ko_form_ichi_x
		mausY = ko_form_ichi_y
		'============================================
		'############################################
		'機能のクリックがあった時の処理
		'============================================
		'機能 欄　クリック位置の確認---------------------------------
		'ｸﾘｯｸ枠
		For cntY As Int16 = 0 To 2
			' Function column spans x between 157 and 200 design units; rows 0..2 map to s_kinou
			' 0, 1 and 2 (convert, no-convert, return).
			If mausX > 157 * HirituX AndAlso mausX < 200 * HirituX AndAlso mausY > (29 + 45 * cntY) * HirituY AndAlso mausY < (67 + 45 * cntY) * HirituY Then
				s_kinou(cntY)
				Exit Sub
			End If
		Next
		' 機能 3（ひらがな/カタカナ）
		If mausX > 157 * HirituX AndAlso mausX < 200 * HirituX AndAlso mausY > 160 * HirituY AndAlso mausY < 180 * HirituY Then
			s_kinou(3)
			Exit Sub
		End If
		'機能 4(英字記号入力）
		If mausX > 157 * HirituX AndAlso mausX < 200 * HirituX AndAlso mausY > 181 * HirituY AndAlso mausY < 200 * HirituY Then
			s_kinou(4)
			Exit Sub
		End If
		'###########################################################################
		'コントロール列の判断
		'============================================================
		For cntX As Int16 = 0 To 3
			' Top strip above y = 20 holds four controls mapped to s_kinou 5..8 (Del, BS, one-step
			' undo, Clear). For example, x = 120 at scale 1 gives cntX 2 and so s_kinou(7).
			If mausX > (5 + 50 * cntX) * HirituX AndAlso mausX < (50 + 50 * cntX) * HirituX AndAlso mausY > 0 AndAlso mausY < 20 * HirituY Then
				s_kinou(CShort(cntX + 5))
				Exit Sub
			End If
		Next
		'###########################################################################
		'フォーカス位置の調整（連動ＶＢへの）
		If kanji_Flug = False Then
			f2.Activate() ' フォームの再アクティブ
		End If
	End Sub
	''' <summary>
	''' Inserts one key's text at myKasol, grows the search run by its length, reselects the run and
	''' searches. For example, with text あい and myKasol = startKasol = 2, pressing う gives あいう,
	''' selectKasol_long 1, myKasol 3 and a search for う; pressing え next searches for うえ.
	''' </summary>
	Public Sub s_Kaku(ByVal moji As String)
		Dim HidarigawaRichtxt As String = ""
		Dim MigigawaRichtxt As String = ""
		' After an insertion into the target the box is cleared first. Clear runs before kasolFlug
		' is raised, so the SelectionChanged handler resets the cursor fields to 0.
		If soNyu_Flug = True Then
			RichTextBox1.Clear()
			soNyu_Flug = False
		End If
		kasolFlug = True '"カーソル関連のプロシージャ実行中"
		'#### カーソル制御 ##############################################################
		If myKasol >= 0 Then
			' The text is rebuilt from the two halves rather than edited in place. Assigning Text
			' moves the caret, which is why the run is reselected afterwards.
			HidarigawaRichtxt = RichTextBox1.Text.Substring(0, myKasol) '文字入力カーソル手前の文字配列
			MigigawaRichtxt = RichTextBox1.Text.Substring(myKasol, RichTextBox1.Text.Length - myKasol) '文字入力カーソル開始から末尾までの文字配列
		Else
			Exit Sub
		End If
		Label2.Text = HidarigawaRichtxt
		Label3.Text = MigigawaRichtxt
		If moji = "" Then
			' A key with no text inserts a full-width space, so the run and caret still advance by
			' one character.
			moji = "　"
		End If
		selectKasol_long = selectKasol_long + moji.Length 'RichTextBox1.SelectionLength と同一扱い
		myKasol = myKasol + moji.Length
		RichTextBox1.Text = HidarigawaRichtxt & moji & MigigawaRichtxt 'テキスト入力
		RichTextBox1.Focus()
		RichTextBox1.Select(startKasol, selectKasol_long)
	   	' The selected run, not the whole text, is the search term.
	   	s_Kensaku(RichTextBox1.SelectedText)
		Label1.Text = CStr(startKasol)
		Label2.Text = CStr(selectKasol_long)
		Label3.Text = CStr(myKasol)
		'###########################################################################################################
		kasolFlug = False 'ー＞"カーソル関連のプロシージャ実行完了"
	End Sub
	''' <summary>
	''' Refills ListView1 with the phrases that contain selectMoji (or start with it when blnKensaku
	''' is True), newest first, and shows the count in Label7. An empty term matches every phrase in
	''' both modes, as String.Contains and StartsWith do.
	''' </summary>
	Public Sub s_Kensaku(ByVal selectMoji As String)
        If IsNothing(strBunrei) = True Then
            Exit Sub
        End If
		'###############define「検索」###########################################

		'===検索値の設定=============================================================
		ListView1.Items.Clear()
		ListView1.BeginUpdate() 'リストビューの描写を一時停止
		If blnKensaku = False Then
			For cnt1 As Integer = UBound(strBunrei) To 0 Step -1
				If strBunrei(cnt1).Contains(selectMoji) = True Then
					ListView1.Items.Add(strBunrei(cnt1))
				End If
			Next
		Else
			For cnt1 As Integer = UBound(strBunrei) To 0 Step -1
				If strBunrei(cnt1).StartsWith(selectMoji) = True Then
					ListView1.Items.Add(strBunrei(cnt1))
				End If
			Next
		End If
		ListView1.EndUpdate() 'リストビューの描写を再開
		' s_himoji_Modoshi reads this count back with Val, which parses the leading digits before
		' 件.
		Label7.Text = ListView1.Items.Count & "件"
	End Sub
    ''' <summary>
    ''' Called when no-convert is pressed during conversion. It works out the converted word's
    ''' length from how much the whole text shrank or grew, then selects that word and searches with
    ''' it. For example, reading かんじ (3 characters) in a 10-character text becomes 漢字, leaving 9
    ''' characters, so sMojiLength = 3 - (10 - 9) = 2.
    ''' </summary>
    Private Sub s_kanjiKensaku()
        sMojiLength = henkanji_selectKasol_long - (henkanmae_bun_Long - RichTextBox1.Text.Length)
        ' A length of zero or less skips the search, but the conversion is still ended below.
        If kanji_Flug = True AndAlso sMojiLength > 0 Then
            henkan_kanji_Flug = True
            RichTextBox1.Select(henkanji_starKasol, sMojiLength) '漢字候補選択時の層候補表示リストビューの有効チェック－選択表示漢字候補選択可能にする
            s_Kensaku(RichTextBox1.SelectedText)
            RichTextBox1.Focus()
            RichTextBox1.Select(henkanji_starKasol, sMojiLength) 'フォーカスの位置
            henkan_kanji_Flug = False
            ' The caret moves to the end of the converted word, so the next key appends after it.
            myKasol = henkanji_starKasol + sMojiLength
        End If
        '確定時に検索
        kanji_Flug = False
        ' Marks the conversion as finished, so the next keyboard click restarts the search run.
        kanji_False_Flug = True
    End Sub
    ''' <summary>
    ''' During conversion it confirms and searches through s_kanjiKensaku; otherwise it just
    ''' restarts the search run at the caret with nothing selected.
    ''' </summary>
    Private Sub s_muHenkan()
        '変換なしの後検索をしないので変換箇所の検索する
		If kanji_Flug = True Then
			s_kanjiKensaku()
		Else
			kanji_Flug = False	  '"漢字の選択流れ終了"
			'================================================================
            If myKasol < 0 Then Exit Sub
            startKasol = myKasol	'変換開始位置
            selectKasol_long = 0							'変換対象文字長さ
            RichTextBox1.Focus()												'文章表示RichTextBox1にフォーカス
            RichTextBox1.Select(startKasol, selectKasol_long)								'フォーカスの位置
            Label1.Text = CStr(startKasol)
            Label2.Text = CStr(selectKasol_long)
            Label3.Text = CStr(myKasol)
		End If
	End Sub
	''' <summary>
	''' The first press records the text length and the current run as the reading. Later presses
	''' while kanji_Flug stays True only resend the convert key and keep the snapshot from the first
	''' press.
	''' </summary>
	Private Sub s_kanjiHenkan()
		RichTextBox1.Select()	   '文章表示RichTextBox1にフォーカス
		If kanji_Flug = False Then
			henkanmae_bun_Long = RichTextBox1.Text.Length
			henkanji_selectKasol_long = selectKasol_long
			henkanji_starKasol = startKasol
			' The text length has not changed yet, so this equals the reading length.
			sMojiLength = henkanji_selectKasol_long - (henkanmae_bun_Long - RichTextBox1.Text.Length)
		End If
		'変換キー
		kanji_Flug = True	  '"漢字の選択実行"
		' DoEvents lets the focus change settle before the keystroke, which goes to whichever
		' window has focus.
		Application.DoEvents()
		KeyEvent(Keys.IMEConvert, 0)
		System.Threading.Thread.Sleep(2)
		KeyEvent(Keys.IMEConvert, 1)
		System.Threading.Thread.Sleep(10)
		Label1.Text = CStr(startKasol)
		Label2.Text = CStr(selectKasol_long)
		Label3.Text = CStr(myKasol)
	End Sub
	''' <summary>
	''' Ends any conversion and restarts the search run at the caret with an empty selection; the
	''' click handler calls it when a key is pressed while candidates are showing.
	''' </summary>
	Public Sub s_Kakutei()
        If myKasol < 0 Then Exit Sub
        startKasol = myKasol	'確定位置
		selectKasol_long = 0
		kanji_Flug = False
		RichTextBox1.Focus()												'文章表示RichTextBox1にフォーカス
		RichTextBox1.Select(startKasol, selectKasol_long)								'フォーカスの位置
		Label1.Text = CStr(startKasol)
		Label2.Text = CStr(selectKasol_long)
		Label3.Text = CStr(myKasol)
	End Sub
	'カーソル関連プロシージャ
	Private Sub RichTextBox1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox1.SelectionChanged, RichTextBox1.TextChanged
		' The cursor is taken from the caret only outside conversion and outside the cursor
		' routines. Del and BS depend on this because they are sent as keystrokes; Mono raises no
		' SelectionChanged when such a keystroke empties the box, so TextChanged runs this too.
		If kasolFlug <> True Then
			If kanji_Flug <> True Then
				' Outside guarded updates the caret becomes the new empty run, so moving the caret
				' by hand, or a Del or BS keystroke, starts a new search term.
				myKasol = RichTextBox1.SelectionStart
				startKasol = myKasol
				selectKasol_long = 0
				Label1.Text = CStr(startKasol)
				Label2.Text = CStr(selectKasol_long)
				Label3.Text = CStr(myKasol)
			End If
		End If
	End Sub
	' 機能 判断
	Private Sub s_kinou(ByVal k As Int16)
		Dim gr As Graphics
		gr = PictureBox1.CreateGraphics()
		Select Case k
			Case 0	'変換
				s_kanjiHenkan()
				'色、座標、幅、高さを指定して四角を描く
				gr.FillRectangle(Brushes.Aqua, 157 * HirituX, 29 * HirituY, 43 * HirituX, 38 * HirituY)
				kanji_Flug = True	  '"漢字の選択実行"
			Case 1	'無変換
				s_muHenkan()
                gr.FillRectangle(Brushes.Aqua, 157 * HirituX, 74 * HirituY, 43 * HirituX, 38 * HirituY)
			Case 2	'リターン
				s_Retern()
				'色、座標、幅、高さを指定して四角を描く
                gr.FillRectangle(Brushes.Aqua, 157 * HirituX, 119 * HirituY, 43 * HirituX, 38 * HirituY)
			Case 3	'ひらがな/カタカナ
				' ひ/カ toggles between hiragana and katakana and returns from symbols to hiragana;
				' the key text changes on the repaint below.
				If moji_type = 0 Then 'ひらがな
					moji_type = 1
				ElseIf moji_type = 1 Then 'カタカナ
					moji_type = 0
				ElseIf moji_type = 2 Then '記号
					moji_type = 0
				End If
				gr.FillRectangle(Brushes.Aqua, 155 * HirituX, 160 * HirituY, 45 * HirituX, 20 * HirituY)
			Case 4	'英字記号
				moji_type = 2
				gr.FillRectangle(Brushes.Aqua, 155 * HirituX, 182 * HirituY, 45 * HirituX, 20 * HirituY)
			Case 5
				' Del and BS go through keystrokes, and the cursor fields then follow the caret
				' through the SelectionChanged handler.
				s_Delete()
				gr.FillRectangle(Brushes.Aqua, 5 * HirituX, 2 * HirituY, 45 * HirituX, 20 * HirituY)
			Case 6
				s_Bs()
				gr.FillRectangle(Brushes.Aqua, 55 * HirituX, 2 * HirituY, 45 * HirituX, 20 * HirituY)
			Case 7
				'Undo
				If kanji_Flug = True Then
					s_muHenkan()
				End If
				s_himoji_Modoshi()
				gr.FillRectangle(Brushes.Aqua, 105 * HirituX, 2 * HirituY, 45 * HirituX, 20 * HirituY)
			Case 8
				' kanji_Flug is dropped before Clear, so the SelectionChanged handler raised by
				' Clear also zeroes selectKasol_long.
				kanji_Flug = False
				RichTextBox1.Clear()
				myKasol = 0
				startKasol = 0
				'色、座標、幅、高さを指定して四角を描く
				gr.FillRectangle(Brushes.Aqua, 155 * HirituX, 2 * HirituY, 45 * HirituX, 20 * HirituY)
		End Select
		If oto_Flug = True Then
			My.Computer.Audio.Play(My.Resources.se, AudioPlayMode.WaitToComplete)
		End If
		' Refresh repaints the whole keyboard, which erases the aqua flash once the sound has
		' played.
		PictureBox1.Refresh()
		If kanji_Flug = True Then
			Dim F1 As New System.Drawing.Font("MS UI Gothic", 10, FontStyle.Bold)
			'色、座標、幅、高さを指定して四角を描く
            gr.FillRectangle(Brushes.Red, 157 * HirituX, 74 * HirituY, 43 * HirituX, 38 * HirituY)
            gr.DrawString("確定", F1, Brushes.White, 163, 78 * HirituY)
            gr.DrawString("検索", F1, Brushes.White, 163, 94 * HirituY)
			'リソースを解放する
			F1.Dispose()
		End If
		'Graphicsオブジェクトのリソースを解放する
		gr.Dispose()
	End Sub
	''' <summary>
	''' The position is always stored for the click handler; hover handling is skipped during
	''' conversion.
	''' </summary>
	Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
		ko_form_ichi_x = e.X
		ko_form_ichi_y = e.Y
		If kanji_Flug = True Then Exit Sub
		s_ichiChu(ko_form_ichi_x, ko_form_ichi_y)
	End Sub
    ''' <summary>
    ''' Decides whether f2 is shown. Over one of the eight green rings it hides f2, over a key cell
    ''' it shows f2 next to that key, and elsewhere it hides it; each hide waits 500 ms on the UI
    ''' thread.
    ''' </summary>
    Public Sub s_ichiChu(ByVal ichiX As Integer, ByVal ichiY As Integer)
        '---カーソル一致を探す----------
        'ichiX：移動カーソルのＸ座標
        'ichiY：移動カーソルのＹ座標
        f2.Opacity = 100 '表示
        ' 機能　欄　解析
		For cntX As Int16 = 0 To 1
			For cntY As Int16 = 0 To 3
				' Rings are the 25-unit squares at (42+50*cntX, 57+45*cntY) drawn in Paint,
				' present only in the first two columns. They are tested before the key cells they
				' overlap.
				If ichiX > (42 + 50 * cntX) * HirituX AndAlso ichiX < (68 + 50 * cntX) * HirituX AndAlso ichiY > (57 + 45 * cntY) * HirituY AndAlso ichiY < (82 + 45 * cntY) * HirituY Then
					f2.Opacity = 0 '不可視
					Application.DoEvents()
					Threading.Thread.Sleep(500)
					Exit Sub
				End If
			Next
		Next
		'###########################################################################
		'コントロール列の判断
		'============================================================
		For cntX As Int16 = 0 To 2
			For cntY As Int16 = 0 To 3
				If ichiX > (5 + 50 * cntX) * HirituX AndAlso ichiX <= (5 + 50 * cntX + 50) * HirituX AndAlso ichiY > (25 + 45 * cntY) * HirituY AndAlso ichiY < (25 + 45 * cntY + 46) * HirituY Then
					' 検索の移動カーソルが「　」上にある時の処理
					iX = cntX
					iY = cntY
					f2.Activate()
					' f2 is placed to the left of the form, offset by column and row. For example,
					' Me.Left 1000, hirituYmin 1 and column 1 give x = 1000 - 150 + 30 + 50 = 930.
					f2.Location = New Point((Me.Left - 150 * hirituYmin + 30) + iX * 50, Me.Top + 120 + (29 + iY * 45) * HirituY)
					f2.Refresh()
					Exit Sub
				End If
			Next
		Next
		f2.Opacity = 0 '不可視
		Application.DoEvents()
		Threading.Thread.Sleep(500)
    End Sub
	''' <summary>
	''' Entering the keyboard brings f2 forward unless a conversion is in progress.
	''' </summary>
	Private Sub PictureBox1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseEnter
		If kanji_Flug = True Then Exit Sub
		f2.Activate()
	End Sub

	''' <summary>
	''' Draws the whole keyboard from scratch on each paint: key cells, rings, function column, the
	''' top gradient strip, then key text from mojiDB and fixed labels. Returns at once while
	''' Form1_Load is running.
	''' </summary>
	Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
		' 文字を書くときにアンチエイリアスを有効にする
		If startFlug = True Then Exit Sub
		e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
		PictureBox1.BackColor = Color.FromArgb(R, G, B)
		' フォーム(コントロールの上)に黒の四角を描く(配置ボタンぶん)
		Dim iX As Short
		Dim iY As Short
		Dim mojiNo As Short
		Dim mojiPNT As Short
		Dim bFont As Font
		Dim sFont As Font
		Dim sFont2 As Font
		Dim sub01 As Integer
		Dim sub02 As Integer

		' 黒の四角と白の枠を描く
		For iX = 0 To 2
			For iY = 0 To 3
				e.Graphics.FillRectangle(Brushes.Black, (5 + 50 * iX) * HirituX, (25 + 45 * iY) * HirituY, 45 * HirituX, 40 * HirituY)
				e.Graphics.FillRectangle(Brushes.White, (9 + 50 * iX) * HirituX, (29 + 45 * iY) * HirituY, 43 * HirituX, 38 * HirituY)
			Next
		Next
		' ****** 白の枠内にカーソルリング
		For iX = 0 To 1
			For iY = 0 To 3
				e.Graphics.FillRectangle(Brushes.Green, (42 + 50 * iX) * HirituX, (57 + 45 * iY) * HirituY, 25 * HirituX, 25 * HirituY)
			Next
		Next
		For cntY As Integer = 0 To 2
			e.Graphics.FillRectangle(Brushes.DarkGray, 155 * HirituX, (25 + 45 * cntY) * HirituY, 43 * HirituX, 40 * HirituY)
			e.Graphics.FillRectangle(Brushes.Navy, 157 * HirituX, (29 + 45 * cntY) * HirituY, 43 * HirituX, 38 * HirituY)
		Next
		e.Graphics.FillRectangle(Brushes.Blue, 155 * HirituX, 160 * HirituY, 45 * HirituX, 20 * HirituY)
		e.Graphics.FillRectangle(Brushes.Blue, 155 * HirituX, 182 * HirituY, 45 * HirituX, 18 * HirituY)
		For cntX As Integer = 0 To 3 '上部四列
			Dim rec As New Rectangle(CInt((5 + 50 * cntX) * HirituX), CInt(2 * HirituY), CInt(45 * HirituX), CInt(20 * HirituY))
			Dim lgBrush As New LinearGradientBrush( _
			rec, _
			Color.Black, _
			Color.DarkGray, _
			90.0F)
			e.Graphics.FillRectangle(lgBrush, rec)
			'リソースを解放する
			lgBrush.Dispose()
		Next
		'フォントを作成（縦の大きさに合わせている）
		mojiPNT = 20 * hirituYmin
		If mojiPNT > 26 Then
			mojiPNT = 26
		End If
		bFont = New Font("MS UI Gothic", mojiPNT, FontStyle.Bold)
		Dim rbColor01 As SolidBrush = New SolidBrush(Color.FromArgb(sub_R, sub_G, sub_B))
		' Row index is block offset + 4*column + row, so column 2, row 3 of hiragana draws row 11.
		' The click handler finds keys by code instead, so table rows must be ordered column by
		' column for drawn and typed text to agree.
		If moji_type = 0 Then
			'ひらがな
			For sub01 = 0 To 2
				For sub02 = 0 To 3
					e.Graphics.DrawString(mojiDB(1, mojiNo), bFont, rbColor01, (15 + 50 * sub01) * HirituX, (32 + 45 * sub02) * HirituY)
					mojiNo = mojiNo + 1
				Next
			Next
		ElseIf moji_type = 1 Then
			'カタカナ
			mojiNo = 12
			For sub01 = 0 To 2
				For sub02 = 0 To 3
					e.Graphics.DrawString(mojiDB(1, mojiNo), bFont, rbColor01, (15 + 50 * sub01) * HirituX, (32 + 45 * sub02) * HirituY)
					mojiNo = mojiNo + 1
				Next
			Next
		ElseIf moji_type = 2 Then
			'記号
            mojiNo = 24
			For sub01 = 0 To 2
				For sub02 = 0 To 3
                    e.Graphics.DrawString(mojiDB(1, mojiNo), bFont, rbColor01, (19 + 50 * sub01) * HirituX, (32 + 45 * sub02) * HirituY)
					mojiNo = mojiNo + 1
				Next
			Next
		End If

		'フォントを作成（縦の大きさに合わせている）
		mojiPNT = 10 * HirituY
		If mojiPNT > 10 Then
			mojiPNT = 10
		End If
		If mojiPNT < 7 Then
			mojiPNT = 7
		End If
		sFont = New Font("MS UI Gothic", mojiPNT, FontStyle.Bold)
		e.Graphics.DrawString("変換", sFont, Brushes.White, 163, 41 * HirituY)
		e.Graphics.DrawString("無変", sFont, Brushes.White, 163, 86 * HirituY)
		e.Graphics.DrawString("改行", sFont, Brushes.White, 163, 130 * HirituY)
		e.Graphics.DrawString("ひ/カ", sFont, Brushes.Red, 161, 165 * HirituY)
		e.Graphics.DrawString("英記", sFont, Brushes.Red, 161, 185 * HirituY)
		sFont2 = New Font("MS UI Gothic", 9)
		Dim aStr(3) As String
		Dim sCnt As Integer
		aStr(0) = "  Del"
		aStr(1) = "  BS"
		aStr(2) = "1回戻し"
		aStr(3) = " Clear"
		For sCnt = 0 To 3
			e.Graphics.DrawString(aStr(sCnt), sFont2, Brushes.White, 5 + 50 * sCnt, 7 * HirituY)
		Next
		'リソースを解放する
		bFont.Dispose()
		sFont.Dispose()
		sFont2.Dispose()
		rbColor01.Dispose()
	End Sub
	''' <summary>
	''' Recomputes both scales against the 205 by 215 design size and resizes f2. For example, a 410
	''' by 215 picture box gives HirituX 2 and HirituY 1.
	''' </summary>
	Private Sub form_reSize()
		HirituX = PictureBox1.Width / 205
		HirituY = PictureBox1.Height / 215
		If HirituY < 0.8 Then
			hirituYmin = 0.8
		Else
			hirituYmin = HirituY
		End If
		f2.Height = 60 * hirituYmin
		f2.Width = 150 * hirituYmin
	End Sub
    Private Sub PictureBox1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Resize
        form_reSize()
        ' Refresh is needed because the drawing uses the scales that have just changed.
        PictureBox1.Refresh()
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Close()
    End Sub
	' ｱﾌﾟﾘの自動リプレース
	Public Sub s_Auto_Change()
		Dim aCnt As Int16
		Try
			For aCnt = 0 To apDB.GetUpperBound(1)
				'プロセスの一覧を取得する
				For Each p As Process In System.Diagnostics.Process.GetProcesses
					If String.IsNullOrEmpty(p.MainWindowTitle) = False AndAlso apDB(1, aCnt) = p.ProcessName Then

						'ウィンドウのタイトルがないとき
						'ウィンドウが表示されているとき(隠しウィンドウ対策）
						'ウィンドウがアイコン化されていないとき

						If IsIconic(p.MainWindowHandle) = False Then
							ToolStripComboBox2.Text = apDB(0, aCnt)
							ap_Hyoji_Name = apDB(0, aCnt)
							ap_Name = apDB(1, aCnt)
							' The window is activated by its title, then a short pause lets it
							' take focus before keystrokes follow.
							AppActivate(p.MainWindowTitle)
							Threading.Thread.Sleep(100)
							p = Nothing
							Application.DoEvents()
							If oto_Flug = True Then My.Computer.Audio.Play(My.Resources.pi, AudioPlayMode.WaitToComplete)
							Exit Sub  ' 該当あり
						End If
					End If
					p = Nothing
				Next
			Next
			ap_noChang_Flug = True
		Catch ex As Exception
			MessageBox.Show("データファイルがありません")
			no_app = True 'ユーザーがアプリをアイコン化しているときのエラーメッセージのイベント制御true or false
		End Try
	End Sub
    ''' <summary>
    ''' Sends RichTextBox1 to the target application line by line. Each non-empty line goes through
    ''' the clipboard and a synthetic Ctrl+V, and Enter is sent between lines but not after the
    ''' last. For example, a CR LF b CR LF splits into a, b and an empty piece, so the keys are
    ''' paste a, Enter, paste b, Enter.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
		If clip_api_flug = True Then Exit Sub
		Try
			' Activates the target first; any failure there sets no_app, which ends the insertion.
			s_Process_chu()
			If no_app = True Then
				no_app = False
				Exit Sub
			End If
			Dim Bunrei() As String
			Dim bunCnt As Integer
			' Raised before the clipboard is touched, so OnClipBoardChanged does not offer to
			' register each pasted line.
			clip_api_flug = True
			Dim bun_item As String = RichTextBox1.Text
			' All three break styles become Chr(1), and CR LF is replaced first so it counts as
			' one break, not two.
			bun_item = bun_item.Replace(vbCrLf, Chr(1))
			bun_item = bun_item.Replace(vbLf, Chr(1))
			bun_item = bun_item.Replace(vbCr, Chr(1))
			Bunrei = bun_item.Split(Chr(1))

			For bunCnt = 0 To Bunrei.GetUpperBound(0)

				If Bunrei(bunCnt) <> "" Then
                    Clipboard.Clear()
					Clipboard.SetText(Bunrei(bunCnt))
                    '---CTRL
                    KeyEvent(Keys.ControlKey, 0)
                    System.Threading.Thread.Sleep(5)
                    '-----------
                    KeyEvent(Keys.V, 0)
                    System.Threading.Thread.Sleep(5)
                    KeyEvent(Keys.V, 1)
                    System.Threading.Thread.Sleep(5)
                    '---CTRL
                    KeyEvent(Keys.ControlKey, 1)
                    '-----------
                    System.Threading.Thread.Sleep(200)
                End If
                If bunCnt <> Bunrei.GetUpperBound(0) Then
                    '---ENTER
                    KeyEvent(Keys.Enter, 0)
                    '-----------
                    System.Threading.Thread.Sleep(5)
                    '---ENTER
                    KeyEvent(Keys.Enter, 1)
                    '-----------
                    System.Threading.Thread.Sleep(200)
                End If
            Next
			If oto_Flug = True Then My.Computer.Audio.Play(My.Resources.poton, AudioPlayMode.WaitToComplete)
			Threading.Thread.Sleep(500)
			' The next key or list selection will clear the box for a new text.
			soNyu_Flug = True
			Clipboard.Clear()
			Me.Activate()
			clip_api_flug = False
		Catch ex As Exception
			' On failure the flag is released so that another insertion can be tried.
			MessageBox.Show("文章挿入がうまくできませんでした。" & vbCrLf & "文章挿入位置をクリックしてから再実行してください" & vbCrLf & ex.Message)
			Button2.Enabled = True
			clip_api_flug = False
		End Try
	End Sub
	''' <summary>
	''' Tries to bring the window of process ap_Name forward, and a visible match is activated and
	''' ends the call. Otherwise, in manual mode (手), a minimised match or no match shows a message
	''' and sets no_app. In automatic mode (自), s_Auto_Change searches every listed application.
	''' </summary>
	Public Sub s_Process_chu()

		'プロセスの一覧を取得する
		Dim iconka_Flug As Boolean
		For Each p As Process In System.Diagnostics.Process.GetProcesses
			If String.IsNullOrEmpty(p.MainWindowTitle) = False AndAlso ap_Name = p.ProcessName Then
				' ウィンドウのタイトルがないとき
				'            ウィンドウが表示されているとき(隠しウィンドウ対策）
				'            ウィンドウがアイコン化されていないとき
				If IsIconic(p.MainWindowHandle) = False Then
					AppActivate(p.MainWindowTitle)
					p = Nothing
					Threading.Thread.Sleep(10)
					Exit Sub
				ElseIf IsIconic(p.MainWindowHandle) = True And ToolStripComboBox3.Text = "手" Then
					iconka_Flug = True
				End If
			End If
			p = Nothing '参照解除
		Next
		If iconka_Flug = True Then
			MessageBox.Show(ap_Name + "　が最小化（アイコン化）されています。標準サイズに戻してから挿入を実行ください")
			no_app = True 'ユーザーがアプリをアイコン化しているときのエラーメッセージのイベント制御
			Exit Sub
		End If

		If ToolStripComboBox3.Text = "自" Then
			s_Auto_Change()
			If ap_noChang_Flug = True Then
				ap_noChang_Flug = False
				MessageBox.Show("連携できるアプリが起動してません。または、アプリが最小化（アイコン化）されています。")
				no_app = True 'ユーザーがアプリをアイコン化しているときのエラーメッセージのイベント制御
				Exit Sub
			End If
		Else
			MessageBox.Show(ap_Name + " が起動していない場合は、少し待ってから起動実行してください" & vbCrLf & "起動している場合は、文章挿入位置をクリックしてから挿入を実行してください")
			no_app = True 'ユーザーがアプリをアイコン化しているときのエラーメッセージのイベント制御
			Exit Sub
		End If

	End Sub
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Form3.Show()
		ToolStripButton1.Enabled = False
	End Sub
	''' <summary>
	''' Launches the application chosen in ToolStripComboBox2 unless a process with its listed
	''' process name is already running; field 2 of its apDB row is what Process.Start receives. The
	''' button is disabled after a launch and re-enabled by ToolStripComboBox2_TextChanged.
	''' </summary>
	Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
		Dim ap_path As String = ""
		Dim ap_hyoji As String = ""
		Try
			For cnt1 As Integer = 0 To apDB.GetUpperBound(1)
				If ToolStripComboBox2.Text = apDB(0, cnt1) Then
					ap_path = apDB(1, cnt1)
					ap_hyoji = apDB(2, cnt1)
					Exit For
				End If
			Next
			For Each p As Process In System.Diagnostics.Process.GetProcesses
				If ap_path = IO.Path.GetFileName(p.ProcessName) Then
					'既に起動していても重複の起動はしない
					p = Nothing
					If oto_Flug = True Then My.Computer.Audio.Play(My.Resources.pi, AudioPlayMode.WaitToComplete)
					MessageBox.Show(ToolStripComboBox2.Text + "(" + ap_path + ")はすでに起動しています")
					Exit Sub
				End If
			Next
			System.Diagnostics.Process.Start(ap_hyoji)
            ToolStripButton2.Enabled = False ' 起動禁止（同一アプリの重複起動防止）
            Threading.Thread.Sleep(1000)
        Catch ex As Exception
            MessageBox.Show("データファイルがありません")
        End Try
	End Sub
	
	''' <summary>
	''' After load, selecting a display name sets ap_Name, ap_Hyoji_Name and Form4's caption. The
	''' launch button is re-enabled whether or not the name is in apDB.
	''' </summary>
	Private Sub ToolStripComboBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.TextChanged
		If load_start_Flug = False Then Exit Sub
		For cnt1 As Integer = 0 To If(apDB Is Nothing, -1, apDB.GetUpperBound(1)) 'ap_list.txtが無いときapDBはNothing
			If ToolStripComboBox2.Text = apDB(0, cnt1) Then
				ap_Name = apDB(1, cnt1)
				ap_Hyoji_Name = apDB(0, cnt1)
				Form4.Label1.Text = "文章編集：" + ap_Hyoji_Name
				ToolStripButton2.Enabled = True
				Exit Sub
			End If
		Next
		ToolStripButton2.Enabled = True
	End Sub
	Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
		Form4.Show()
	End Sub
	Private Sub s_Delete()
		RichTextBox1.Focus()
		KeyEvent(Keys.Delete, 0)
		System.Threading.Thread.Sleep(1)
		KeyEvent(Keys.Delete, 1)
		System.Threading.Thread.Sleep(10)
	End Sub
	Private Sub s_Bs()
		RichTextBox1.Focus()
		KeyEvent(Keys.Back, 0)
		System.Threading.Thread.Sleep(1)
		KeyEvent(Keys.Back, 1)
		System.Threading.Thread.Sleep(10)
	End Sub
	''' <summary>
	''' Ends any conversion and collapses the selection at the caret so that Enter does not replace
	''' selected text, then sends Enter to the text box.
	''' </summary>
	Private Sub s_Retern()
		kanji_Flug = False	  '"漢字"
		startKasol = myKasol	'確定位置
		selectKasol_long = 0
		RichTextBox1.Select(startKasol, selectKasol_long)								'確定の位置
		RichTextBox1.Focus()
		KeyEvent(Keys.Enter, 0)
		System.Threading.Thread.Sleep(1)
		KeyEvent(Keys.Enter, 1)
		System.Threading.Thread.Sleep(10)
		Label1.Text = CStr(startKasol)
		Label2.Text = CStr(selectKasol_long)
		Label3.Text = CStr(myKasol)
	End Sub
	''' <summary>
	''' Removes the last character of the search run and reruns the search. For example, with
	''' startKasol 2 and run うえ (length 2), the length drops to 1, myKasol becomes 3 and the
	''' character at index 3 (え) is removed. With an empty run it instead moves startKasol back one
	''' and removes the character there.
	''' </summary>
	Private Sub s_himoji_Modoshi()
		If kanji_False_Flug = True Then Exit Sub
		RichTextBox1.Focus()
		If myKasol = 0 Then Exit Sub
		kasolFlug = True
		Try
			If selectKasol_long > 0 Then
                selectKasol_long = selectKasol_long - 1
			ElseIf selectKasol_long = 0 AndAlso startKasol > 0 Then
                startKasol = startKasol - 1
            End If
			myKasol = startKasol + selectKasol_long
			RichTextBox1.Text = RichTextBox1.Text.Remove(myKasol, 1)
			RichTextBox1.Select(startKasol, selectKasol_long)
            ' The search reruns only while the list is narrowed, that is, while Label7's count is
            ' below UBound(strBunrei).
            If Val(Label7.Text) < UBound(strBunrei) Then '検索時条件を戻した時
                s_Kensaku(RichTextBox1.SelectedText)
            End If
            Label1.Text = CStr(startKasol)
			Label2.Text = CStr(selectKasol_long)
			Label3.Text = CStr(myKasol)
			kasolFlug = False
		Catch ex As Exception
			kasolFlug = False
			MessageBox.Show(ex.Message)
		End Try
	End Sub
	''' <summary>
	''' Flips blnKensaku, restyles the box, then reruns the search with the current selection.
	''' Setting Checked to the value it already has raises no second event.
	''' </summary>
	Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
		'何を記述しても起動時にイベントが発生、回避措置行う
		If startFlug = True Then Exit Sub
		If blnKensaku = False Then
			CheckBox4.Checked = True
			CheckBox4.Text = "先頭検索モード"
			CheckBox4.BackColor = Color.LightPink
			blnKensaku = True
		Else
			CheckBox4.Checked = False
			CheckBox4.Text = "全文検索モード"
			CheckBox4.BackColor = Color.AliceBlue
			blnKensaku = False
		End If
		s_Kensaku(RichTextBox1.SelectedText)
	End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        s_Kensaku(RichTextBox1.SelectedText)
    End Sub

    ' 文章データの登録
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        s_touroku()
    End Sub
    ''' <summary>
    ''' Adds RichTextBox1's text as a new phrase after an exact duplicate check and a Yes/No
    ''' confirmation, then shows the full list and rewrites the file. For example, a CR b is stored
    ''' as a, Environment.NewLine, b.
    ''' </summary>
    Private Sub s_touroku()
		Dim tSample As String
        Dim resultA As DialogResult
        Try
            If RichTextBox1.Text = "" Then
                MessageBox.Show("登録文章がありません")
                Exit Sub
            End If
            tSample = RichTextBox1.Text
            ' Breaks are unified to Environment.NewLine, the form that loaded phrases use, once
            ' before comparing, and the phrase is stored in that form.
            '中の改行を統一
            tSample = tSample.Replace(vbCrLf, vbLf)
            tSample = tSample.Replace(vbCr, vbLf)
            tSample = tSample.Replace(vbLf, System.Environment.NewLine)
            ' With no phrases UBound is -1, so the duplicate loop is skipped.
            For cnt1 As Int16 = 0 To UBound(strBunrei)
                If tSample = strBunrei(cnt1) Then
                    MessageBox.Show("すでに同一文章が登録されています。")
                    Exit Sub
                End If
            Next
            resultA = MessageBox.Show("<下記の文例を登録しますがよろしいですが？>" & vbCrLf & RichTextBox1.Text, "登録", MessageBoxButtons.YesNo)
            If resultA = vbNo Then
                Exit Sub
            End If
            ' Appends at the end, which s_Listtenkai shows at the top.
            ReDim Preserve strBunrei(strBunrei.GetUpperBound(0) + 1)
            strBunrei(strBunrei.GetUpperBound(0)) = tSample
            s_Listtenkai()
            s_yousodatahozon()
            MessageBox.Show("<登録しました>")

		Catch ex As Exception
			MessageBox.Show(ex.Message)
		End Try
	End Sub
	'選択された定型文を変換入力と差し替える関数 
	Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
		Dim Bunrei As String = ""
		Dim Bunrei_select As String = ""
		Dim dbCnt As Int32
		Try
			If soNyu_Flug = True Then
				RichTextBox1.Clear()
				soNyu_Flug = False
			End If
			' With several rows selected, the last selected row supplies both the phrase and
			' Gyoselected; with none, the loop does not run and the method returns below.
			For dbCnt = 0 To ListView1.SelectedItems.Count - 1
				If Bunrei <> "" Then
					Bunrei = Bunrei + ","
				End If
				Bunrei_select = ListView1.SelectedItems(dbCnt).SubItems(0).Text
				Gyoselected = ListView1.SelectedIndices.Item(dbCnt)
				ListView1.SelectedItems(dbCnt).BackColor = Color.Aqua
			Next
			If Bunrei_select = "" Then Exit Sub
			kasolFlug = True '"カーソル関連のプロシージャ実行中"
			If kanji_Flug = True Then
				RichTextBox1.Text = RichTextBox1.Text.Substring(0, henkanji_starKasol) & Bunrei_select & RichTextBox1.Text.Substring(henkanji_starKasol + sMojiLength)
			Else
				RichTextBox1.Text = RichTextBox1.Text.Substring(0, startKasol) & Bunrei_select & RichTextBox1.Text.Substring(myKasol)
			End If
            ' kasolFlug drops before the caret is moved to the end, so outside conversion the
            ' SelectionChanged handler makes the end of the text the new empty run.
            kasolFlug = False '"カーソル関連のプロシージャ実行完了"
            RichTextBox1.Focus()
            RichTextBox1.SelectionStart = RichTextBox1.Text.Length
            RichTextBox1.ScrollToCaret()

		Catch ex As Exception
			kasolFlug = False
			MessageBox.Show(ex.Message)
		End Try
	End Sub
	'文例の削除
	Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
		Dim Result As DialogResult
		Dim cnt1 As Int32
		Dim cnt2 As Int32
		Try
			'リストビューの行が選択されていない時（検索や削除で一覧を描き直した後も）
			If ListView1.SelectedIndices.Count = 0 Then
				MessageBox.Show("削除する行を選択してください")
				Exit Sub
			End If
			'検索一致文の削除
			Result = MessageBox.Show(ListView1.Items(Gyoselected).SubItems(0).Text & "　を削除してもよろしいですか？", "削除", MessageBoxButtons.YesNo)
			If Result = vbNo Then
				Exit Sub
			End If
            RichTextBox1.Clear()
            For cnt1 = 0 To UBound(strBunrei)
                If strBunrei(cnt1) = ListView1.Items(Gyoselected).SubItems(0).Text Then
                    If cnt1 = UBound(strBunrei) Then ' 最後の一要素の時
                        Exit For
                    End If
                    For cnt2 = cnt1 To UBound(strBunrei) - 1
                        strBunrei(cnt2) = strBunrei(cnt2 + 1)
                    Next
                    Exit For
                End If
            Next
            ReDim Preserve strBunrei(UBound(strBunrei) - 1)
			s_Listtenkai()
			MessageBox.Show("<削除しました>")
			s_yousodatahozon()
		Catch ex As Exception
			MessageBox.Show("データファイルがありません")
        End Try
	End Sub
	''' <summary>
	''' Rewrites vs_toroku.txt in Shift_JIS, one phrase per CR LF line with inner breaks stored as
	''' Chr(1); s_yousoFile reverses this on load.
	''' </summary>
	Private Sub s_yousodatahozon()
		Dim sw1 As IO.StreamWriter   ' テキスト出力
		Dim strbun As String
        Dim strtenkai As String
		Dim i2 As Int16
        Try
			sw1 = Nothing
			strbun = ""
			strtenkai = ""
            sw1 = New System.IO.StreamWriter(my_Path & "\data\" & "vs_toroku.txt", False, System.Text.Encoding.GetEncoding("shift_jis"))
			For i2 = 0 To UBound(strBunrei)
				strtenkai = strBunrei(i2)
				strtenkai = strtenkai.Replace(vbCrLf, Chr(1))
				strtenkai = strtenkai.Replace(vbLf, Chr(1))
				strtenkai = strtenkai.Replace(vbCr, Chr(1))

				strbun = strbun & strtenkai & vbCrLf
			Next
			sw1.Write(strbun)
			If (sw1 Is Nothing) = False Then
                sw1.Close()
                sw1.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

	End Sub
	Public Sub New()
		MyBase.New()
        ' The clipboard viewer is created with this form, and its ClipboardHandler event is wired
        ' to OnClipBoardChanged before InitializeComponent builds the controls.
        viewer = New MyClipboardViewer(Me)
        AddHandler viewer.ClipboardHandler, AddressOf OnClipBoardChanged
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Until Form1_Load finishes, it clears the clipboard and ignores the change, and it also
    ''' ignores changes during this form's own clipboard use. Otherwise, with capture on, it puts
    ''' the copied text in the box, brings the form forward and offers to register it through
    ''' s_touroku.
    ''' </summary>
    Private Sub OnClipBoardChanged(ByVal sender As Object, ByVal args As ClipboardEventArgs)
        Dim result As DialogResult    '登録確認
        If load_start_Flug = False Then
            Clipboard.Clear()
            Exit Sub
        End If
		If clip_api_flug = True Then Exit Sub
        If clip_Yomi = True Then
            RichTextBox1.Text = args.Text
            Activate()
            result = MessageBox.Show(Me, "コピー文章を登録しますか？", "登録", MessageBoxButtons.YesNo)
            If result = vbYes Then
                s_touroku()
            End If
        End If
    End Sub
	Private Sub 切取りToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 切取りToolStripMenuItem.Click
		' The flag is held for the duration of the cut, so OnClipBoardChanged returns early if it
		' is raised during the call.
		clip_api_flug = True
		My.Computer.Clipboard.Clear()
		RichTextBox1.Cut()
		clip_api_flug = False
	End Sub
	Private Sub コピーToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles コピーToolStripMenuItem.Click
		clip_api_flug = True
		My.Computer.Clipboard.Clear()
		RichTextBox1.Copy()
		clip_api_flug = False
	End Sub
	Private Sub 貼付けToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 貼付けToolStripMenuItem.Click
		' Pastes as Unicode text, so no rich formatting enters the box.
		RichTextBox1.Paste(DataFormats.GetFormat(DataFormats.UnicodeText))
	End Sub
	Private Sub 全選択ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 全選択ToolStripMenuItem.Click
		RichTextBox1.SelectAll()
	End Sub
	Private Sub 全文クリアToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 全文クリアToolStripMenuItem.Click
		RichTextBox1.Clear()
	End Sub

	Private Sub UndoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UndoToolStripMenuItem.Click
		If RichTextBox1.CanUndo Then
			RichTextBox1.Undo()
			' ClearUndo after Undo leaves a single step, so a second Undo has nothing to reverse.
			RichTextBox1.ClearUndo()
		End If
	End Sub
	Private Sub ToolStripButton4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton4.Click
		Form5.Show()
	End Sub
End Class
