''' <summary>
''' 連携アプリの追加。data\ap_list.txtに1行（表示名,プロセス名,起動先）を足し、Form1に読み直させる。
''' </summary>
Public Class Form3
	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
		If TextBox1.Text = "" OrElse TextBox2.Text = "" OrElse TextBox3.Text = "" Then
			MessageBox.Show("表示名・プロセス名・起動先を入力してください")
			Exit Sub
		End If
		Try
			' The list is reloaded and the form closed only after the append succeeds; on an
			' exception the form stays open with its entries.
			IO.File.AppendAllText(Form1.my_Path & "\data\ap_list.txt", TextBox1.Text & "," & TextBox2.Text & "," & TextBox3.Text & vbCrLf, System.Text.Encoding.GetEncoding("shift_jis"))
			Form1.s_apYomikomi()
			Me.Close()
		Catch ex As Exception
			MessageBox.Show(ex.Message)
		End Try
	End Sub
	Private Sub Form3_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' This runs on every close, so the toolbar button that is disabled while this form is open
		' comes back whichever way the form closes.
		Form1.ToolStripButton1.Enabled = True
	End Sub
End Class
