<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAbout
	Inherits System.Windows.Forms.Form

	Friend WithEvents lblProduct As System.Windows.Forms.Label
	Friend WithEvents lblVersion As System.Windows.Forms.Label
	Friend WithEvents cmdOK As System.Windows.Forms.Button

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.lblProduct = New System.Windows.Forms.Label
		Me.lblVersion = New System.Windows.Forms.Label
		Me.cmdOK = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'lblProduct
		'
		Me.lblProduct.Location = New System.Drawing.Point(16, 16)
		Me.lblProduct.Name = "lblProduct"
		Me.lblProduct.Size = New System.Drawing.Size(208, 16)
		Me.lblProduct.TabIndex = 0
		Me.lblProduct.Text = "DKHardDrive-Light"
		'
		'lblVersion
		'
		Me.lblVersion.Location = New System.Drawing.Point(16, 40)
		Me.lblVersion.Name = "lblVersion"
		Me.lblVersion.Size = New System.Drawing.Size(208, 16)
		Me.lblVersion.TabIndex = 1
		'
		'cmdOK
		'
		Me.cmdOK.Location = New System.Drawing.Point(88, 72)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Size = New System.Drawing.Size(64, 24)
		Me.cmdOK.TabIndex = 2
		Me.cmdOK.Text = "OK"
		'
		'frmAbout
		'
		Me.AcceptButton = Me.cmdOK
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(240, 108)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.lblVersion)
		Me.Controls.Add(Me.lblProduct)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAbout"
		Me.Text = "About DKHardDrive-Light"
		Me.ResumeLayout(False)

	End Sub
End Class
