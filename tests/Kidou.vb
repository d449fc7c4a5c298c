<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts Form1 as the program does (My.Forms' default instance, which OnCreateMainForm hands on)
''' in a working folder of its own, answers its message boxes and clicks its keyboard.
''' </summary>
Public Class Kidou
	Implements IDisposable
	Public ReadOnly f As Form1
	Public ReadOnly Messages As New List(Of String) '表示されたメッセージ
	''' <summary>
	''' This answer applies to every message box from then on, so tests set it before the click that
	''' raises the box.
	''' </summary>
	Public Kotae As DialogResult = DialogResult.Yes 'メッセージへの答え
	Public ReadOnly my_Path As String
	Private WithEvents Timer1 As New Timer With {.Interval = 50}
	''' <summary>
	''' This holds the boxes already recorded, so a box still open on the next 50 ms tick is not
	''' logged twice.
	''' </summary>
	Private kotaeta As New List(Of Form)

	Public Sub New(ByVal bunrei As String, Optional ByVal ap As String = "メモ帳,notepad,notepad.exe", Optional ByVal settei_Reset As Boolean = True)
		' Without a reset, settings saved by a previous test's Form1 would leak in; the settings
		' test passes False to read them back.
		If settei_Reset Then LanroBex.My.MySettings.Default.Reset()
		my_Path = IO.Path.Combine(IO.Path.GetTempPath(), "LanroBex" & Guid.NewGuid().ToString("N"))
		IO.Directory.CreateDirectory(IO.Path.Combine(my_Path, "data"))
		' Passing Nothing leaves the file absent, for tests of Form1 starting without it.
		If bunrei IsNot Nothing Then Kaku("vs_toroku.txt", bunrei.Replace("|", vbCrLf) & vbCrLf) 'Nothing：ファイルなし
		If ap IsNot Nothing Then Kaku("ap_list.txt", ap.Replace("|", vbCrLf) & vbCrLf)
		Environment.CurrentDirectory = my_Path
		Timer1.Start()
		f = LanroBex.My.MyProject.Forms.Form1
		f.Show()
		Pump()
	End Sub
	Private Sub Kaku(ByVal name As String, ByVal str As String)
		IO.File.WriteAllText(IO.Path.Combine(my_Path, "data", name), str, System.Text.Encoding.GetEncoding("shift_jis"))
	End Sub
	Public Function Yomu(ByVal name As String) As String
		Return IO.File.ReadAllText(IO.Path.Combine(my_Path, "data", name), System.Text.Encoding.GetEncoding("shift_jis"))
	End Function
	Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
		For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
			If frm.GetType().Name = "MessageBoxForm" AndAlso Not kotaeta.Contains(frm) Then
				kotaeta.Add(frm)
				' The text is read from the private msgbox_text field of the runtime's message box
				' form, and setting DialogResult closes the modal box.
				Messages.Add(CStr(frm.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm)))
				frm.DialogResult = Kotae
			End If
		Next
	End Sub
	'キーボード（PictureBox1）の座標x, yをクリックする
	Public Sub Klik(ByVal x As Integer, ByVal y As Integer)
		f.ko_form_ichi_x = x
		f.ko_form_ichi_y = y
		' Invoking the protected OnMouseClick raises PictureBox1's MouseClick handlers without
		' real mouse input.
		GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.PictureBox1, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
		Pump()
	End Sub
	Public Sub Hover(ByVal x As Integer, ByVal y As Integer)
		GetType(Control).GetMethod("OnMouseMove", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.PictureBox1, {New MouseEventArgs(MouseButtons.None, 0, x, y, 0)})
	End Sub
	'列c・行rの文字キー
	Public Sub Key(ByVal c As Integer, ByVal r As Integer)
		' For example, Key(1, 0) clicks (80, 45), and Key(0, 1) clicks (30, 90).
		Klik(30 + 50 * c, 45 + 45 * r)
	End Sub
	Public Shared Sub Pump(Optional ByVal ms As Integer = 200)
		Dim owari As Date = Now.AddMilliseconds(ms)
		Do
			' DoEvents lets queued messages and timers run while the test waits, including
			' Timer1's answers to message boxes; the loop runs at least once.
			Application.DoEvents()
			Threading.Thread.Sleep(10)
		Loop While Now < owari
	End Sub
	Public Function List() As String()
		Return f.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
	End Function
	Public Sub Dispose() Implements IDisposable.Dispose
		f.f2.Close()
		f.Close()
		Pump()
		Timer1.Stop()
	End Sub
End Class
