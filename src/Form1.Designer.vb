Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtN As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNP As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblKeta As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdJikou As System.Windows.Forms.Button
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtN = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtNP = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblTime = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblKeta = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmdJikou = New System.Windows.Forms.Button
        Me.cmdClear = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.cmdClose = New System.Windows.Forms.Button
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(184, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(352, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "多倍長階乗計算"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtN
        '
        Me.txtN.Location = New System.Drawing.Point(80, 48)
        Me.txtN.Name = "txtN"
        Me.txtN.Size = New System.Drawing.Size(128, 19)
        Me.txtN.TabIndex = 1
        Me.txtN.Text = ""
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 40)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "N"
        '
        'txtNP
        '
        Me.txtNP.Location = New System.Drawing.Point(80, 96)
        Me.txtNP.Multiline = True
        Me.txtNP.Name = "txtNP"
        Me.txtNP.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNP.Size = New System.Drawing.Size(464, 96)
        Me.txtNP.TabIndex = 1
        Me.txtNP.Text = ""
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 136)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 40)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "N！"
        '
        'lblTime
        '
        Me.lblTime.BackColor = System.Drawing.Color.Bisque
        Me.lblTime.Location = New System.Drawing.Point(600, 120)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(88, 24)
        Me.lblTime.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(696, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 24)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Sec"
        '
        'lblKeta
        '
        Me.lblKeta.BackColor = System.Drawing.Color.Bisque
        Me.lblKeta.Location = New System.Drawing.Point(600, 160)
        Me.lblKeta.Name = "lblKeta"
        Me.lblKeta.Size = New System.Drawing.Size(88, 24)
        Me.lblKeta.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(696, 168)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 24)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "桁"
        '
        'cmdJikou
        '
        Me.cmdJikou.BackColor = System.Drawing.Color.Bisque
        Me.cmdJikou.Location = New System.Drawing.Point(488, 216)
        Me.cmdJikou.Name = "cmdJikou"
        Me.cmdJikou.Size = New System.Drawing.Size(56, 48)
        Me.cmdJikou.TabIndex = 5
        Me.cmdJikou.Text = "実行"
        '
        'cmdClear
        '
        Me.cmdClear.BackColor = System.Drawing.Color.Linen
        Me.cmdClear.Location = New System.Drawing.Point(560, 216)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(56, 48)
        Me.cmdClear.TabIndex = 5
        Me.cmdClear.Text = "クリア"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(584, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(16, 24)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "K"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(624, 88)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(64, 19)
        Me.NumericUpDown1.TabIndex = 8
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown1.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.YellowGreen
        Me.cmdClose.Location = New System.Drawing.Point(632, 216)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(56, 48)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "閉じる"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(728, 285)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmdJikou)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtN)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtNP)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblKeta)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.cmdClose)
        Me.Name = "Form1"
        Me.Text = "Form1"
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
