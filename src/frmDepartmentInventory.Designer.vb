<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDepartmentInventory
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
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnMoveFromQC = New System.Windows.Forms.Button()
        Me.btnAddToQC = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnReport = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(12, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(260, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Set Begining Qty "
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnMoveFromQC
        '
        Me.btnMoveFromQC.Location = New System.Drawing.Point(12, 41)
        Me.btnMoveFromQC.Name = "btnMoveFromQC"
        Me.btnMoveFromQC.Size = New System.Drawing.Size(260, 23)
        Me.btnMoveFromQC.TabIndex = 0
        Me.btnMoveFromQC.Text = "Remove from QC"
        Me.btnMoveFromQC.UseVisualStyleBackColor = True
        '
        'btnAddToQC
        '
        Me.btnAddToQC.Location = New System.Drawing.Point(12, 70)
        Me.btnAddToQC.Name = "btnAddToQC"
        Me.btnAddToQC.Size = New System.Drawing.Size(260, 23)
        Me.btnAddToQC.TabIndex = 1
        Me.btnAddToQC.Text = "Add to QC"
        Me.btnAddToQC.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.ForeColor = System.Drawing.Color.Red
        Me.btnClear.Location = New System.Drawing.Point(12, 226)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(260, 23)
        Me.btnClear.TabIndex = 2
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnReport
        '
        Me.btnReport.Location = New System.Drawing.Point(12, 197)
        Me.btnReport.Name = "btnReport"
        Me.btnReport.Size = New System.Drawing.Size(260, 23)
        Me.btnReport.TabIndex = 3
        Me.btnReport.Text = "Report"
        Me.btnReport.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(24, 123)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'frmDepartmentInventory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 261)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.btnReport)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnAddToQC)
        Me.Controls.Add(Me.btnMoveFromQC)
        Me.Controls.Add(Me.Button1)
        Me.Name = "frmDepartmentInventory"
        Me.Text = "frmDepartmentInventory"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Button1 As Button
    Friend WithEvents btnMoveFromQC As Button
    Friend WithEvents btnAddToQC As Button
    Friend WithEvents btnClear As Button
    Friend WithEvents btnReport As Button
    Friend WithEvents Button2 As Button
End Class
