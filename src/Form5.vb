''' <summary>
''' 設定変更。キーの色、キーの文字色、メニューの文字サイズ、音、コピー文章の取り込み。
''' </summary>
Public Class Form5
	Private Sub Form5_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		' Each assignment throws if the stored value lies outside that control's Minimum to
		' Maximum range.
		NumericUpDown1.Value = Form1.R
		NumericUpDown2.Value = Form1.G
		NumericUpDown3.Value = Form1.B
		NumericUpDown4.Value = Form1.sub_R
		NumericUpDown5.Value = Form1.sub_G
		NumericUpDown6.Value = Form1.sub_B
		NumericUpDown7.Value = Form1.moji_S
		CheckBox1.Checked = Form1.oto_Flug
		CheckBox2.Checked = Form1.clip_Yomi
	End Sub
	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
		Form1.R = NumericUpDown1.Value
		Form1.G = NumericUpDown2.Value
		Form1.B = NumericUpDown3.Value
		Form1.sub_R = NumericUpDown4.Value
		Form1.sub_G = NumericUpDown5.Value
		Form1.sub_B = NumericUpDown6.Value
		Form1.moji_S = NumericUpDown7.Value
		Form1.oto_Flug = CheckBox1.Checked
		Form1.clip_Yomi = CheckBox2.Checked
		' Both surfaces repaint from the Form1 fields just set; Form2 builds its font from moji_S
		' on every paint, so a new size shows at once.
		Form1.PictureBox1.Refresh()
		Form1.f2.Refresh()
		Me.Close()
	End Sub
End Class
