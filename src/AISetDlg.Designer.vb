<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AISetDlg
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NUD_Type_U = New System.Windows.Forms.NumericUpDown()
        Me.NUD_Type_I = New System.Windows.Forms.NumericUpDown()
        Me.NUD_Type_RTD = New System.Windows.Forms.NumericUpDown()
        Me.NUD_Type_TC = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.NUD_Type_U, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_Type_I, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_Type_RTD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_Type_TC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(277, 253)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "确定"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "取消"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(70, 39)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 12)
        Me.Label11.TabIndex = 25
        Me.Label11.Text = "电压(U)类型"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(70, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 12)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "电压(I)类型"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(70, 137)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 12)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "热电阻(RTD)类型"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(70, 186)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 12)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "热电阻偶(TC)类型"
        '
        'NUD_Type_U
        '
        Me.NUD_Type_U.Location = New System.Drawing.Point(222, 38)
        Me.NUD_Type_U.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NUD_Type_U.Name = "NUD_Type_U"
        Me.NUD_Type_U.Size = New System.Drawing.Size(60, 21)
        Me.NUD_Type_U.TabIndex = 29
        Me.NUD_Type_U.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NUD_Type_I
        '
        Me.NUD_Type_I.Location = New System.Drawing.Point(222, 87)
        Me.NUD_Type_I.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NUD_Type_I.Name = "NUD_Type_I"
        Me.NUD_Type_I.Size = New System.Drawing.Size(60, 21)
        Me.NUD_Type_I.TabIndex = 30
        Me.NUD_Type_I.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NUD_Type_RTD
        '
        Me.NUD_Type_RTD.Location = New System.Drawing.Point(222, 134)
        Me.NUD_Type_RTD.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NUD_Type_RTD.Name = "NUD_Type_RTD"
        Me.NUD_Type_RTD.Size = New System.Drawing.Size(60, 21)
        Me.NUD_Type_RTD.TabIndex = 31
        Me.NUD_Type_RTD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NUD_Type_TC
        '
        Me.NUD_Type_TC.Location = New System.Drawing.Point(222, 183)
        Me.NUD_Type_TC.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NUD_Type_TC.Name = "NUD_Type_TC"
        Me.NUD_Type_TC.Size = New System.Drawing.Size(60, 21)
        Me.NUD_Type_TC.TabIndex = 32
        Me.NUD_Type_TC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'AISetDlg
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(435, 291)
        Me.Controls.Add(Me.NUD_Type_TC)
        Me.Controls.Add(Me.NUD_Type_RTD)
        Me.Controls.Add(Me.NUD_Type_I)
        Me.Controls.Add(Me.NUD_Type_U)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AISetDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "模拟量分配"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.NUD_Type_U, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_Type_I, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_Type_RTD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_Type_TC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label11 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents NUD_Type_U As NumericUpDown
    Friend WithEvents NUD_Type_I As NumericUpDown
    Friend WithEvents NUD_Type_RTD As NumericUpDown
    Friend WithEvents NUD_Type_TC As NumericUpDown
End Class
