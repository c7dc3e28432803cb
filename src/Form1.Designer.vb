<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.DriveListBox1 = New Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
        Me.DirListBox1 = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox
        Me.cmdGetSizes = New System.Windows.Forms.Button
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.colFolder = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSize = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.mnuWeb = New System.Windows.Forms.MenuItem
        Me.mnuInformation = New System.Windows.Forms.MenuItem
        Me.mnuBuy = New System.Windows.Forms.MenuItem
        Me.mnuMac = New System.Windows.Forms.MenuItem
        Me.mnuWeb2 = New System.Windows.Forms.MenuItem
        Me.mnuRegister = New System.Windows.Forms.MenuItem
        Me.lblInfo = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DriveListBox1
        '
        Me.DriveListBox1.FormattingEnabled = True
        Me.DriveListBox1.Location = New System.Drawing.Point(4, 27)
        Me.DriveListBox1.Name = "DriveListBox1"
        Me.DriveListBox1.Size = New System.Drawing.Size(263, 21)
        Me.DriveListBox1.TabIndex = 0
        '
        'DirListBox1
        '
        Me.DirListBox1.FormattingEnabled = True
        Me.DirListBox1.IntegralHeight = False
        Me.DirListBox1.Location = New System.Drawing.Point(4, 54)
        Me.DirListBox1.Name = "DirListBox1"
        Me.DirListBox1.Size = New System.Drawing.Size(263, 238)
        Me.DirListBox1.TabIndex = 1
        '
        'cmdGetSizes
        '
        Me.cmdGetSizes.Location = New System.Drawing.Point(275, 27)
        Me.cmdGetSizes.Name = "cmdGetSizes"
        Me.cmdGetSizes.Size = New System.Drawing.Size(336, 23)
        Me.cmdGetSizes.TabIndex = 2
        Me.cmdGetSizes.Text = "Get Folder Sizes"
        Me.cmdGetSizes.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colFolder, Me.colSize})
        Me.DataGridView1.Location = New System.Drawing.Point(273, 56)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(338, 238)
        Me.DataGridView1.TabIndex = 5
        '
        'colFolder
        '
        Me.colFolder.HeaderText = "Folder"
        Me.colFolder.Name = "colFolder"
        '
        'colSize
        '
        Me.colSize.HeaderText = "Size"
        Me.colSize.Name = "colSize"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuAbout, Me.mnuBuy, Me.mnuRegister})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExit})
        Me.mnuFile.Text = "File"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 0
        Me.mnuExit.Text = "Exit"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 1
        Me.mnuAbout.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuWeb, Me.mnuInformation})
        Me.mnuAbout.Text = "About"
        '
        'mnuWeb
        '
        Me.mnuWeb.Index = 0
        Me.mnuWeb.Text = "Web Site"
        '
        'mnuInformation
        '
        Me.mnuInformation.Index = 1
        Me.mnuInformation.Text = "Information"
        '
        'mnuBuy
        '
        Me.mnuBuy.Index = 2
        Me.mnuBuy.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMac, Me.mnuWeb2})
        Me.mnuBuy.Text = "Buy"
        '
        'mnuMac
        '
        Me.mnuMac.Index = 0
        Me.mnuMac.Text = "Get Mac Address"
        '
        'mnuWeb2
        '
        Me.mnuWeb2.Index = 1
        Me.mnuWeb2.Text = "Go to Web Site"
        '
        'mnuRegister
        '
        Me.mnuRegister.Index = 3
        Me.mnuRegister.Text = "Enter Registration Number"
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Location = New System.Drawing.Point(1, -1)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(467, 13)
        Me.lblInfo.TabIndex = 6
        Me.lblInfo.Text = "Using the Drive and Folder Boxes, Navigat to the top level folder you would like i" & _
            "nformation about."
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(623, 297)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.cmdGetSizes)
        Me.Controls.Add(Me.DirListBox1)
        Me.Controls.Add(Me.DriveListBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Get Folder Size"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DriveListBox1 As Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
    Friend WithEvents DirListBox1 As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
    Friend WithEvents cmdGetSizes As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents colFolder As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSize As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBuy As System.Windows.Forms.MenuItem
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents mnuRegister As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWeb As System.Windows.Forms.MenuItem
    Friend WithEvents mnuInformation As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMac As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWeb2 As System.Windows.Forms.MenuItem

End Class
