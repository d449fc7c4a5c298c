''' <summary>
''' 連携アプリのデータ編集。data\ap_list.txtを編集して保存し、Form1に読み直させる。
''' </summary>
Public Class Form4
	Private Sub Form4_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		If IO.File.Exists(Form1.my_Path & "\data\ap_list.txt") Then
			' With no file, the box keeps whatever text it already had.
			TextBox1.Text = IO.File.ReadAllText(Form1.my_Path & "\data\ap_list.txt", System.Text.Encoding.GetEncoding("shift_jis"))
		End If
	End Sub
	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
		' Form1.s_apYomikomi needs three comma-separated fields on every line, so a shorter line
		' is refused before anything is written.
		Dim str As String = TextBox1.Text.TrimEnd(vbCr, vbLf)
		' Trailing breaks were trimmed so the last piece is not an empty line; lines split on CRLF
		' or LF, and a line such as "電卓,calc" gives two fields and stops the save.
		For Each gyo As String In str.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.None)
			If gyo.Split(",").Length < 3 Then
				MessageBox.Show("表示名,プロセス名,起動先 の3項目が無い行があります" & vbCrLf & gyo)
				Exit Sub
			End If
		Next
		Try
			' The whole file is replaced, with exactly one CRLF restored at the end.
			IO.File.WriteAllText(Form1.my_Path & "\data\ap_list.txt", str & vbCrLf, System.Text.Encoding.GetEncoding("shift_jis"))
			Form1.s_apYomikomi()
			MessageBox.Show("<保存しました>")
		Catch ex As Exception
			MessageBox.Show(ex.Message)
		End Try
	End Sub
End Class
