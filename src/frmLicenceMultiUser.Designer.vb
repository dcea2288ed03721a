Imports System.Windows.Forms
Imports Microsoft.WindowsCE.Forms

Partial Public Class frmLicenceMultiUser

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents mnuMenu As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents txtLabel As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Public WithEvents ctlInputPanel As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents lblInfo As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ctlInputPanel = New Microsoft.WindowsCE.Forms.InputPanel
        Me.mnuMenu = New System.Windows.Forms.MainMenu
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.txtLabel = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.lblInfo = New System.Windows.Forms.Label
        '
        'MenuItem3
        '
        Me.mnuMenu.MenuItems.Add(Me.MenuItem3)
        Me.MenuItem3.Text = ""
        '
        'txtLabel
        '
        Me.txtLabel.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtLabel.Location = New System.Drawing.Point(8, 96)
        Me.txtLabel.Size = New System.Drawing.Size(176, 80)
        Me.txtLabel.Text = "?"
        Me.txtLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(208, 0)
        Me.PictureBox1.Size = New System.Drawing.Size(40, 376)
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(136, 6)
        Me.PictureBox2.Size = New System.Drawing.Size(64, 64)
        '
        'lblInfo
        '
        Me.lblInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic)
        Me.lblInfo.ForeColor = System.Drawing.Color.DimGray
        Me.lblInfo.Location = New System.Drawing.Point(24, 216)
        Me.lblInfo.Size = New System.Drawing.Size(152, 56)
        Me.lblInfo.Text = "?"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmLicenceMultiUser
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(272, 473)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.txtLabel)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.Location = New System.Drawing.Point(0, 50)
        Me.Text = "Registered for..."

    End Sub

End Class
