<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class version
#Region "Windows フォーム デザイナで生成されたコード "

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'Form は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents LabelCompany As System.Windows.Forms.Label
	Public WithEvents LabelApplication As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(version))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.LabelCompany = New System.Windows.Forms.Label
		Me.LabelApplication = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Button1 = New System.Windows.Forms.Button
		Me.Label1 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		' 
		'LabelCompany
		' 
		Me.LabelCompany.BackColor = System.Drawing.SystemColors.Control
		Me.LabelCompany.Cursor = System.Windows.Forms.Cursors.Default
		Me.LabelCompany.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LabelCompany.Location = New System.Drawing.Point(16, 40)
		Me.LabelCompany.Name = "LabelCompany"
		Me.LabelCompany.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LabelCompany.Size = New System.Drawing.Size(104, 17)
		Me.LabelCompany.TabIndex = 1
		Me.LabelCompany.Text = "Copyright (C) 2016"
		' 
		'LabelApplication
		' 
		Me.LabelApplication.BackColor = System.Drawing.SystemColors.Control
		Me.LabelApplication.Cursor = System.Windows.Forms.Cursors.Default
		Me.LabelApplication.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LabelApplication.Location = New System.Drawing.Point(16, 16)
		Me.LabelApplication.Name = "LabelApplication"
		Me.LabelApplication.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LabelApplication.Size = New System.Drawing.Size(316, 17)
		Me.LabelApplication.TabIndex = 0
		Me.LabelApplication.Text = "LabelApplication"
		' 
		'Label2
		' 
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(120, 40)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(223, 21)
		Me.Label2.TabIndex = 3
		Me.Label2.Text = "サンプル競技会事務局"
		' 
		'Button1
		' 
		Me.Button1.Location = New System.Drawing.Point(122, 94)
		Me.Button1.Name = "Button1"
		Me.Button1.Size = New System.Drawing.Size(101, 36)
		Me.Button1.TabIndex = 4
		Me.Button1.Text = "OK"
		Me.Button1.UseVisualStyleBackColor = True
		' 
		'Label1
		' 
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(120, 61)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(223, 21)
		Me.Label1.TabIndex = 5
		Me.Label1.Text = "サンプル商会"
		' 
		'version
		' 
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6F, 12F)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(345, 142)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.Button1)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.LabelCompany)
		Me.Controls.Add(Me.LabelApplication)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(4, 30)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "version"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Button1 As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
#End Region 
End Class
