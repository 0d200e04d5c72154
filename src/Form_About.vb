''' <summary>
''' Builds the About text from the shared version fields and shows it; the download address,
''' extraction code and notes appear only once a latest version is known.
''' </summary>
Public Class Form_About
    '显示软件名称、当前版本和版本检查找到的最新版本信息
    Private Sub Form_About_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim InfoStr As String = "西门子PLC快速选型工具" + vbCrLf + "当前版本：" + CurrentVersion + vbCrLf
        If String.IsNullOrEmpty(LastVersion) Then
            InfoStr = InfoStr + "最新版本：尚未获取" + vbCrLf
        Else
            InfoStr = InfoStr + "最新版本：" + LastVersion + vbCrLf + "下载地址：" + UpdateURL + vbCrLf + "提取码：" + UpdatePassword + vbCrLf
            ' Nothing compares equal to "" in VB, so update notes that were never set are skipped
            ' too.
            If UpdateContent <> "" Then
                InfoStr = InfoStr + "更新内容：" + UpdateContent + vbCrLf
            End If
        End If
        TextBox_Info.Text = InfoStr
    End Sub
    '确定按钮
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
