<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegistration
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
        Me.lblRegCode = New System.Windows.Forms.Label
        Me.txtRegCode = New System.Windows.Forms.TextBox
        Me.cmdRegister = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblRegCode
        '
        Me.lblRegCode.AutoSize = True
        Me.lblRegCode.Location = New System.Drawing.Point(12, 9)
        Me.lblRegCode.Name = "lblRegCode"
        Me.lblRegCode.Size = New System.Drawing.Size(180, 13)
        Me.lblRegCode.TabIndex = 0
        Me.lblRegCode.Text = "Please enter your registration number:"
        '
        'txtRegCode
        '
        Me.txtRegCode.Location = New System.Drawing.Point(15, 28)
        Me.txtRegCode.Name = "txtRegCode"
        Me.txtRegCode.Size = New System.Drawing.Size(257, 20)
        Me.txtRegCode.TabIndex = 1
        '
        'cmdRegister
        '
        Me.cmdRegister.Location = New System.Drawing.Point(197, 54)
        Me.cmdRegister.Name = "cmdRegister"
        Me.cmdRegister.Size = New System.Drawing.Size(75, 23)
        Me.cmdRegister.TabIndex = 2
        Me.cmdRegister.Text = "Register"
        Me.cmdRegister.UseVisualStyleBackColor = True
        '
        'frmRegistration
        '
        Me.AcceptButton = Me.cmdRegister
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 89)
        Me.Controls.Add(Me.cmdRegister)
        Me.Controls.Add(Me.txtRegCode)
        Me.Controls.Add(Me.lblRegCode)
        Me.Name = "frmRegistration"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enter Registration Number"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblRegCode As System.Windows.Forms.Label
    Friend WithEvents txtRegCode As System.Windows.Forms.TextBox
    Friend WithEvents cmdRegister As System.Windows.Forms.Button

End Class
