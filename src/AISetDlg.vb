''' <summary>
''' Lets the user split the analog input count into four types kept in shared variables. On load the
''' spinners are filled from those variables, with the U type taking whatever the total leaves over.
''' OK writes the four values back, recomputes the total and shows it on the main form.
''' </summary>
Public Class AISetDlg
    '显示所有模拟量类型的确认按钮
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        '全局类变量中所有模拟量类型
        User_TCNum = NUD_Type_TC.Value
        User_RTDNum = NUD_Type_RTD.Value
        User_INum = NUD_Type_I.Value
        User_UNum = NUD_Type_U.Value
        '全局类变量中模拟量总数
        User_AINum = User_TCNum + User_RTDNum + User_INum + User_UNum
        '将全局类变量中模拟量总数显示在主窗口中
        Form1.NUD_AI.Value = User_AINum
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    '显示所有模拟量类型的确认按钮取消按钮
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    '显示所有模拟量类型的窗口加载
    Private Sub AISetDlg_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim AItmp As Integer = 0
        '默认加载的数据
        NUD_Type_TC.Value = User_TCNum
        NUD_Type_RTD.Value = User_RTDNum
        NUD_Type_I.Value = User_INum
        ' This is the remainder left for the U type. For example, a total of 10 with counts 3, 2
        ' and 1 gives 4.
        AItmp = User_AINum - User_TCNum - User_RTDNum - User_INum
        ' If the three saved counts exceed the total, they are cleared and the whole total goes to
        ' U.
        If AItmp < 0 Then
            NUD_Type_TC.Value = 0
            NUD_Type_RTD.Value = 0
            NUD_Type_I.Value = 0
            NUD_Type_U.Value = User_AINum
        Else
            NUD_Type_U.Value = AItmp
        End If
    End Sub
End Class
