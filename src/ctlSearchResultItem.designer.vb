<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSearchResultItem
	Inherits System.Windows.Forms.UserControl

	'UserControl overrides dispose to clean up the component list.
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
		Me.image = New System.Windows.Forms.PictureBox()
		Me.lblName = New System.Windows.Forms.Label()
		Me.lblID = New System.Windows.Forms.LinkLabel()
		CType(Me.image, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'image
		'
		Me.image.Location = New System.Drawing.Point(0, 0)
		Me.image.Name = "image"
		Me.image.Size = New System.Drawing.Size(32, 32)
		Me.image.TabIndex = 0
		Me.image.TabStop = False
		'
		'lblName
		'
		Me.lblName.AutoSize = True
		Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.lblName.Location = New System.Drawing.Point(35, 17)
		Me.lblName.Name = "lblName"
		Me.lblName.Size = New System.Drawing.Size(30, 12)
		Me.lblName.TabIndex = 1
		Me.lblName.Text = "Name"
		'
		'lblID
		'
		Me.lblID.ActiveLinkColor = System.Drawing.Color.DarkRed
		Me.lblID.AutoSize = True
		Me.lblID.LinkColor = System.Drawing.Color.SaddleBrown
		Me.lblID.Location = New System.Drawing.Point(35, 2)
		Me.lblID.Name = "lblID"
		Me.lblID.Size = New System.Drawing.Size(18, 13)
		Me.lblID.TabIndex = 2
		Me.lblID.TabStop = True
		Me.lblID.Text = "ID"
		'
		'ctlSearchResultItem
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.White
		Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Controls.Add(Me.lblID)
		Me.Controls.Add(Me.lblName)
		Me.Controls.Add(Me.image)
		Me.Margin = New System.Windows.Forms.Padding(1)
		Me.Name = "ctlSearchResultItem"
		Me.Size = New System.Drawing.Size(170, 32)
		CType(Me.image, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

	Friend WithEvents image As System.Windows.Forms.PictureBox
	Friend WithEvents lblName As System.Windows.Forms.Label
	Friend WithEvents lblID As System.Windows.Forms.LinkLabel

End Class
