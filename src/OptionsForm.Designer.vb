<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OptionsForm))
        Me.CommandCancel = New System.Windows.Forms.Button()
        Me.CommandOk = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox_Right = New System.Windows.Forms.TextBox()
        Me.TextBox_Left = New System.Windows.Forms.TextBox()
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar()
        Me.VScrollBar2 = New System.Windows.Forms.VScrollBar()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.VScrollBar_TimerMul = New System.Windows.Forms.VScrollBar()
        Me.TextBox_TimerMul = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox_Speed = New System.Windows.Forms.TextBox()
        Me.VScrollBar_Speed = New System.Windows.Forms.VScrollBar()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CommandCancel
        '
        Me.CommandCancel.BackColor = System.Drawing.SystemColors.Control
        Me.CommandCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandCancel.Location = New System.Drawing.Point(260, 229)
        Me.CommandCancel.Name = "CommandCancel"
        Me.CommandCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandCancel.Size = New System.Drawing.Size(89, 25)
        Me.CommandCancel.TabIndex = 7
        Me.CommandCancel.Text = "CANCEL"
        Me.CommandCancel.UseVisualStyleBackColor = False
        '
        'CommandOk
        '
        Me.CommandOk.BackColor = System.Drawing.SystemColors.Control
        Me.CommandOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandOk.Location = New System.Drawing.Point(155, 229)
        Me.CommandOk.Name = "CommandOk"
        Me.CommandOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandOk.Size = New System.Drawing.Size(89, 25)
        Me.CommandOk.TabIndex = 6
        Me.CommandOk.Text = "OK"
        Me.CommandOk.UseVisualStyleBackColor = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(10, 39)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(120, 20)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "最大回転数設定"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(10, 85)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(120, 20)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "中央ラインの色設定"
        '
        'TextBox_Right
        '
        Me.TextBox_Right.Location = New System.Drawing.Point(295, 36)
        Me.TextBox_Right.Name = "TextBox_Right"
        Me.TextBox_Right.ReadOnly = True
        Me.TextBox_Right.Size = New System.Drawing.Size(44, 19)
        Me.TextBox_Right.TabIndex = 29
        '
        'TextBox_Left
        '
        Me.TextBox_Left.Location = New System.Drawing.Point(175, 36)
        Me.TextBox_Left.Name = "TextBox_Left"
        Me.TextBox_Left.ReadOnly = True
        Me.TextBox_Left.Size = New System.Drawing.Size(44, 19)
        Me.TextBox_Left.TabIndex = 30
        '
        'VScrollBar1
        '
        Me.VScrollBar1.LargeChange = 1
        Me.VScrollBar1.Location = New System.Drawing.Point(339, 36)
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(17, 20)
        Me.VScrollBar1.TabIndex = 31
        Me.VScrollBar1.Value = 50
        '
        'VScrollBar2
        '
        Me.VScrollBar2.LargeChange = 1
        Me.VScrollBar2.Location = New System.Drawing.Point(219, 36)
        Me.VScrollBar2.Name = "VScrollBar2"
        Me.VScrollBar2.Size = New System.Drawing.Size(17, 20)
        Me.VScrollBar2.TabIndex = 32
        Me.VScrollBar2.Value = 50
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(24, 16)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(35, 16)
        Me.RadioButton1.TabIndex = 33
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "白"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(144, 16)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(35, 16)
        Me.RadioButton2.TabIndex = 34
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "黒"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(275, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(20, 20)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "右"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(355, 36)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(20, 20)
        Me.Label8.TabIndex = 36
        Me.Label8.Text = "％"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(235, 36)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(20, 20)
        Me.Label9.TabIndex = 38
        Me.Label9.Text = "％"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(155, 36)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(20, 20)
        Me.Label10.TabIndex = 37
        Me.Label10.Text = "左"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Location = New System.Drawing.Point(155, 70)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(212, 40)
        Me.GroupBox1.TabIndex = 42
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(10, 175)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(142, 20)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "スリープブロックの時間倍率"
        '
        'VScrollBar_TimerMul
        '
        Me.VScrollBar_TimerMul.LargeChange = 1
        Me.VScrollBar_TimerMul.Location = New System.Drawing.Point(202, 172)
        Me.VScrollBar_TimerMul.Maximum = 10
        Me.VScrollBar_TimerMul.Minimum = 1
        Me.VScrollBar_TimerMul.Name = "VScrollBar_TimerMul"
        Me.VScrollBar_TimerMul.Size = New System.Drawing.Size(17, 20)
        Me.VScrollBar_TimerMul.TabIndex = 45
        Me.VScrollBar_TimerMul.Value = 3
        '
        'TextBox_TimerMul
        '
        Me.TextBox_TimerMul.Location = New System.Drawing.Point(158, 172)
        Me.TextBox_TimerMul.Name = "TextBox_TimerMul"
        Me.TextBox_TimerMul.ReadOnly = True
        Me.TextBox_TimerMul.Size = New System.Drawing.Size(44, 19)
        Me.TextBox_TimerMul.TabIndex = 44
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(233, 175)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(286, 17)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "※スリープブロックの時間を１～１０倍の時間に調整して"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(235, 192)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(286, 25)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = "　シミュレーションと実際の動きを調整することができます。"
        '
        'TextBox_Speed
        '
        Me.TextBox_Speed.Location = New System.Drawing.Point(158, 136)
        Me.TextBox_Speed.Name = "TextBox_Speed"
        Me.TextBox_Speed.ReadOnly = True
        Me.TextBox_Speed.Size = New System.Drawing.Size(44, 19)
        Me.TextBox_Speed.TabIndex = 48
        '
        'VScrollBar_Speed
        '
        Me.VScrollBar_Speed.LargeChange = 1
        Me.VScrollBar_Speed.Location = New System.Drawing.Point(202, 136)
        Me.VScrollBar_Speed.Maximum = 5
        Me.VScrollBar_Speed.Minimum = 1
        Me.VScrollBar_Speed.Name = "VScrollBar_Speed"
        Me.VScrollBar_Speed.Size = New System.Drawing.Size(17, 20)
        Me.VScrollBar_Speed.TabIndex = 49
        Me.VScrollBar_Speed.Value = 5
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(10, 135)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(142, 20)
        Me.Label4.TabIndex = 50
        Me.Label4.Text = "マイコンレーサーの移動速度"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(233, 139)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(286, 17)
        Me.Label11.TabIndex = 51
        Me.Label11.Text = "※1(遅い)～5(速い)で選択します。"
        '
        'OptionsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(521, 276)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.VScrollBar_Speed)
        Me.Controls.Add(Me.TextBox_Speed)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.VScrollBar_TimerMul)
        Me.Controls.Add(Me.TextBox_TimerMul)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.VScrollBar2)
        Me.Controls.Add(Me.VScrollBar1)
        Me.Controls.Add(Me.TextBox_Left)
        Me.Controls.Add(Me.TextBox_Right)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.CommandCancel)
        Me.Controls.Add(Me.CommandOk)
        Me.Controls.Add(Me.Label7)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 30)
        Me.MaximizeBox = False
        Me.Name = "opt"
        Me.Text = "opt"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents CommandCancel As System.Windows.Forms.Button
    Public WithEvents CommandOk As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Right As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_Left As System.Windows.Forms.TextBox
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents VScrollBar2 As System.Windows.Forms.VScrollBar
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents VScrollBar_TimerMul As System.Windows.Forms.VScrollBar
    Friend WithEvents TextBox_TimerMul As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Speed As System.Windows.Forms.TextBox
    Friend WithEvents VScrollBar_Speed As System.Windows.Forms.VScrollBar
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
End Class
