''' <summary>
''' Shows the machine code from UserInfo and checks the entered code through UserPubSub. On success
''' it saves the code to the settings and to RightSignature and closes with OK; a wrong code leaves
''' the dialog open for another try.
''' </summary>
Public Class Form_ZhuCe
    '显示本机的机器码
    Private Sub Form_ZhuCe_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        TextBox_UserInfo.Text = UserInfo
        TextBox_Signature.Clear()
    End Sub
    '注册按钮：验证注册码，正确时保存
    Private Sub ZhuCe_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZhuCe_Button.Click
        Dim Signature As String = TextBox_Signature.Text.Trim()
        If Signature = "" Then
            MessageBox.Show("请输入注册码！")
            Exit Sub
        End If
        ' UserPubSub answers through the shared ZhuCe flag rather than a return value, so the flag
        ' is read right after the call.
        UserPubSub(Signature)
        If ZhuCe = True Then
            My.Settings.UserSignature = Signature
            RightSignature = Signature
            MessageBox.Show("注册成功，感谢使用！")
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MessageBox.Show("注册码错误！")
        End If
    End Sub
    '取消按钮
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
