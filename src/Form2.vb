''' <summary>
''' ホバー中のキーのメニュー。2行5列のマスにキーの10文字を表示し、クリックした文字を入力する。
''' </summary>
Public Class Form2
	Public Opener As Form1 '座標取得・文字データ参照のためのフォーム
	'ホバー中のキーのmojiDB行（PictureBox1_Paintと同じ並び）
	Private Function s_Gyo() As Integer
		' Twelve rows per character set, then four rows per key column: for example, moji_type 1,
		' iX 0, iY 1 gives 12 + 0 + 1 = 13.
		Return Opener.moji_type * 12 + Opener.iX * 4 + Opener.iY
	End Function
	Private Sub Form2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
		Dim masu As Single = 30 * Opener.hirituYmin 'マスの大きさ
		Dim F1 As New System.Drawing.Font("MS UI Gothic", Opener.moji_S)
		For cnt1 As Integer = 0 To 9
			e.Graphics.DrawRectangle(Pens.Gray, (cnt1 Mod 5) * masu, (cnt1 \ 5) * masu, masu - 1, masu - 1)
			' Cell cnt1 sits at column cnt1 Mod 5 and row cnt1 \ 5, and shows mojiDB column cnt1 +
			' 1, so columns 1 to 10 of the key's row fill the grid.
			e.Graphics.DrawString(Opener.mojiDB(cnt1 + 1, s_Gyo()), F1, Brushes.Black, (cnt1 Mod 5) * masu + 2, (cnt1 \ 5) * masu + 4)
		Next
		F1.Dispose()
	End Sub
	Private Sub Form2_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
		Dim masu As Single = 30 * Opener.hirituYmin
		' This is the inverse of the paint layout: with masu 30, a click at (45, 15) gives 0 * 5 +
		' 1 + 1 = 2, the second cell.
		Dim mojiNo As Integer = Int(e.Y / masu) * 5 + Int(e.X / masu) + 1
		'確定検索の後と漢字の候補表示中は、キーのクリックと同じく確定扱いにする
		If Opener.kanji_False_Flug = True OrElse Opener.kanji_Flug = True Then
			Opener.kanji_False_Flug = False
			Opener.s_Kakutei()
		End If
		Opener.s_Kaku(Opener.mojiDB(mojiNo, s_Gyo()))
	End Sub
End Class
