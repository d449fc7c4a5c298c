''' <summary>
''' コピーされた文章を知らせるイベントの引数
''' </summary>
Public Class ClipboardEventArgs
	Inherits EventArgs
	Public ReadOnly Text As String 'コピーされた文章
	Public Sub New(ByVal str As String)
		Text = str
	End Sub
End Class
''' <summary>
''' クリップボードの文章が新しい文章に変わるとClipboardHandlerで知らせる。Windowsのクリップボード
''' ビューアチェーンもMonoの変更イベントも無いので、タイマーで約0.5秒ごとに前回の文章と比べる。
''' </summary>
Public Class MyClipboardViewer
	Public Event ClipboardHandler(ByVal sender As Object, ByVal args As ClipboardEventArgs)
	Private WithEvents Timer1 As New Timer
	Private owner As Form '自アプリのフォーム（アクティブ時の変化は自分のカット・コピー・挿入）
	Private mae_Text As String '前回見た文章
	Public Sub New(ByVal f As Form)
		owner = f
		mae_Text = s_Yomi() '起動前からの文章は知らせない
		AddHandler owner.FormClosed, Sub() Timer1.Stop()
		Timer1.Interval = 500
		Timer1.Start()
	End Sub
	Private Function s_Yomi() As String
		Try
			Return Clipboard.GetText()
		Catch ex As Exception
			' Returning the previous text makes a failed read look like no change to Timer1_Tick.
			Return mae_Text
		End Try
	End Function
	Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
		Dim str As String = s_Yomi()
		' An empty clipboard leaves mae_Text as it was, so copying the same text again after a
		' clear is not reported.
		If str = "" OrElse str = mae_Text Then Exit Sub
		mae_Text = str
		' mae_Text is updated before this check, so text copied inside the owner is remembered and
		' is not reported later when another window is active.
		If Form.ActiveForm Is owner Then Exit Sub
		RaiseEvent ClipboardHandler(Me, New ClipboardEventArgs(str))
	End Sub
End Class
