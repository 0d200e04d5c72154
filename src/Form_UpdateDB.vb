''' <summary>
''' Copies a database file the user picks over SiemensPLC.db in the program folder, overwriting it,
''' then closes with OK. Nothing is reloaded here, so the new tables take effect only when the
''' program next reads the file.
''' </summary>
Public Class Form_UpdateDB
    '选择新的数据库文件
    Private Sub Browse_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Browse_Button.Click
        If OpenFileDialog_DB.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextBox_DBFile.Text = OpenFileDialog_DB.FileName
        End If
    End Sub
    '用选择的文件替换程序目录下的 SiemensPLC.db
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If TextBox_DBFile.Text = "" Then
            MessageBox.Show("请选择数据库文件！")
            Exit Sub
        End If
        ' A missing source or a locked target makes File.Copy throw before any message is shown,
        ' so the dialog is not closed.
        IO.File.Copy(TextBox_DBFile.Text, IO.Path.Combine(Application.StartupPath, "SiemensPLC.db"), True)
        MessageBox.Show("数据库已更新，下次启动时加载新数据库！")
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    '取消按钮
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
