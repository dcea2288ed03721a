Partial Class frmAbout
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents picLogo As System.Windows.Forms.PictureBox

    ' Windows Form-Designer generierter Code
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAbout))
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.ctlInputPanel = New Microsoft.WindowsCE.Forms.InputPanel
        Me.btnRegistrate = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnTestDemo = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlShadow = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        '
        'picLogo
        '
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.Size = New System.Drawing.Size(240, 53)
        '
        'btnRegistrate
        '
        Me.btnRegistrate.Location = New System.Drawing.Point(24, 128)
        Me.btnRegistrate.Size = New System.Drawing.Size(160, 24)
        Me.btnRegistrate.Text = "Enter registration key"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular)
        Me.Label3.Location = New System.Drawing.Point(4, 56)
        Me.Label3.Size = New System.Drawing.Size(192, 16)
        Me.Label3.Text = "eMail: jane.doe@mail.example"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular)
        Me.Label2.Location = New System.Drawing.Point(3, 40)
        Me.Label2.Size = New System.Drawing.Size(192, 16)
        Me.Label2.Text = "Copyright 2005 calviRen Software"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnTestDemo
        '
        Me.btnTestDemo.Location = New System.Drawing.Point(24, 160)
        Me.btnTestDemo.Size = New System.Drawing.Size(160, 24)
        Me.btnTestDemo.Text = "Test demo version"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular)
        Me.Label4.Location = New System.Drawing.Point(4, 72)
        Me.Label4.Size = New System.Drawing.Size(192, 16)
        Me.Label4.Text = "web: www.mobile-software.example"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.btnRegistrate)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.btnTestDemo)
        Me.Panel1.Location = New System.Drawing.Point(19, 72)
        Me.Panel1.Size = New System.Drawing.Size(200, 200)
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular)
        Me.Label1.Location = New System.Drawing.Point(-24, 8)
        Me.Label1.Size = New System.Drawing.Size(240, 16)
        Me.Label1.Text = "- Version 2.4 -"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlShadow
        '
        Me.pnlShadow.BackColor = System.Drawing.Color.Black
        Me.pnlShadow.Location = New System.Drawing.Point(18, 71)
        Me.pnlShadow.Size = New System.Drawing.Size(202, 202)
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Location = New System.Drawing.Point(24, 80)
        Me.Panel2.Size = New System.Drawing.Size(202, 200)
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel3.Location = New System.Drawing.Point(0, 44)
        Me.Panel3.Size = New System.Drawing.Size(240, 16)
        '
        'frmAbout
        '
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(234, 311)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.pnlShadow)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "About"

    End Sub

    Public WithEvents ctlInputPanel As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents btnRegistrate As System.Windows.Forms.Button
    Friend WithEvents btnTestDemo As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlShadow As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
End Class
