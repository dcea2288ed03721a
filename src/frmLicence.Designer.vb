Partial Public Class frmLicence
  Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
  End Sub

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  Friend WithEvents btnActivateLicence As System.Windows.Forms.Button
  Friend WithEvents chkFullVersion As System.Windows.Forms.CheckBox
  Friend WithEvents lblLizenzkey As System.Windows.Forms.Label
  Friend WithEvents txtLicence As System.Windows.Forms.TextBox
  Friend WithEvents btnPostalAddress As System.Windows.Forms.Button
  Friend WithEvents btnBankAccount As System.Windows.Forms.Button
  Friend WithEvents lblName As System.Windows.Forms.Label
  Friend WithEvents lblOwner As System.Windows.Forms.Label
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents mnuMenu As System.Windows.Forms.MainMenu
  Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
  Friend WithEvents lblInfoText As System.Windows.Forms.Label
  Public WithEvents ctlInputPanel As Microsoft.WindowsCE.Forms.InputPanel
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmLicence))
    Me.lblLizenzkey = New System.Windows.Forms.Label
    Me.txtLicence = New System.Windows.Forms.TextBox
    Me.lblName = New System.Windows.Forms.Label
    Me.btnActivateLicence = New System.Windows.Forms.Button
    Me.ctlInputPanel = New Microsoft.WindowsCE.Forms.InputPanel
    Me.chkFullVersion = New System.Windows.Forms.CheckBox
    Me.lblInfoText = New System.Windows.Forms.Label
    Me.Label3 = New System.Windows.Forms.Label
    Me.btnPostalAddress = New System.Windows.Forms.Button
    Me.btnBankAccount = New System.Windows.Forms.Button
    Me.Label6 = New System.Windows.Forms.Label
    Me.lblOwner = New System.Windows.Forms.Label
    Me.mnuMenu = New System.Windows.Forms.MainMenu
    Me.MenuItem3 = New System.Windows.Forms.MenuItem
    '
    'lblLizenzkey
    '
    Me.lblLizenzkey.Enabled = CType(resources.GetObject("lblLizenzkey.Enabled"), Boolean)
    Me.lblLizenzkey.Font = CType(resources.GetObject("lblLizenzkey.Font"), System.Drawing.Font)
    Me.lblLizenzkey.Location = CType(resources.GetObject("lblLizenzkey.Location"), System.Drawing.Point)
    Me.lblLizenzkey.Size = CType(resources.GetObject("lblLizenzkey.Size"), System.Drawing.Size)
    Me.lblLizenzkey.Text = resources.GetString("lblLizenzkey.Text")
    Me.lblLizenzkey.TextAlign = CType(resources.GetObject("lblLizenzkey.TextAlign"), System.Drawing.ContentAlignment)
    Me.lblLizenzkey.Visible = CType(resources.GetObject("lblLizenzkey.Visible"), Boolean)
    '
    'txtLicence
    '
    Me.txtLicence.Enabled = CType(resources.GetObject("txtLicence.Enabled"), Boolean)
    Me.txtLicence.Font = CType(resources.GetObject("txtLicence.Font"), System.Drawing.Font)
    Me.txtLicence.Location = CType(resources.GetObject("txtLicence.Location"), System.Drawing.Point)
    Me.txtLicence.MaxLength = CType(resources.GetObject("txtLicence.MaxLength"), Integer)
    Me.txtLicence.Multiline = CType(resources.GetObject("txtLicence.Multiline"), Boolean)
    Me.txtLicence.PasswordChar = CType(resources.GetObject("txtLicence.PasswordChar"), Char)
    Me.txtLicence.ScrollBars = CType(resources.GetObject("txtLicence.ScrollBars"), System.Windows.Forms.ScrollBars)
    Me.txtLicence.Size = CType(resources.GetObject("txtLicence.Size"), System.Drawing.Size)
    Me.txtLicence.Text = resources.GetString("txtLicence.Text")
    Me.txtLicence.TextAlign = CType(resources.GetObject("txtLicence.TextAlign"), System.Windows.Forms.HorizontalAlignment)
    Me.txtLicence.Visible = CType(resources.GetObject("txtLicence.Visible"), Boolean)
    Me.txtLicence.WordWrap = CType(resources.GetObject("txtLicence.WordWrap"), Boolean)
    '
    'lblName
    '
    Me.lblName.Enabled = CType(resources.GetObject("lblName.Enabled"), Boolean)
    Me.lblName.Font = CType(resources.GetObject("lblName.Font"), System.Drawing.Font)
    Me.lblName.Location = CType(resources.GetObject("lblName.Location"), System.Drawing.Point)
    Me.lblName.Size = CType(resources.GetObject("lblName.Size"), System.Drawing.Size)
    Me.lblName.Text = resources.GetString("lblName.Text")
    Me.lblName.TextAlign = CType(resources.GetObject("lblName.TextAlign"), System.Drawing.ContentAlignment)
    Me.lblName.Visible = CType(resources.GetObject("lblName.Visible"), Boolean)
    '
    'btnActivateLicence
    '
    Me.btnActivateLicence.Enabled = CType(resources.GetObject("btnActivateLicence.Enabled"), Boolean)
    Me.btnActivateLicence.Font = CType(resources.GetObject("btnActivateLicence.Font"), System.Drawing.Font)
    Me.btnActivateLicence.Location = CType(resources.GetObject("btnActivateLicence.Location"), System.Drawing.Point)
    Me.btnActivateLicence.Size = CType(resources.GetObject("btnActivateLicence.Size"), System.Drawing.Size)
    Me.btnActivateLicence.Text = resources.GetString("btnActivateLicence.Text")
    Me.btnActivateLicence.Visible = CType(resources.GetObject("btnActivateLicence.Visible"), Boolean)
    '
    'chkFullVersion
    '
    Me.chkFullVersion.Enabled = CType(resources.GetObject("chkFullVersion.Enabled"), Boolean)
    Me.chkFullVersion.Font = CType(resources.GetObject("chkFullVersion.Font"), System.Drawing.Font)
    Me.chkFullVersion.Location = CType(resources.GetObject("chkFullVersion.Location"), System.Drawing.Point)
    Me.chkFullVersion.Size = CType(resources.GetObject("chkFullVersion.Size"), System.Drawing.Size)
    Me.chkFullVersion.Text = resources.GetString("chkFullVersion.Text")
    Me.chkFullVersion.Visible = CType(resources.GetObject("chkFullVersion.Visible"), Boolean)
    '
    'lblInfoText
    '
    Me.lblInfoText.Enabled = CType(resources.GetObject("lblInfoText.Enabled"), Boolean)
    Me.lblInfoText.Font = CType(resources.GetObject("lblInfoText.Font"), System.Drawing.Font)
    Me.lblInfoText.Location = CType(resources.GetObject("lblInfoText.Location"), System.Drawing.Point)
    Me.lblInfoText.Size = CType(resources.GetObject("lblInfoText.Size"), System.Drawing.Size)
    Me.lblInfoText.Text = resources.GetString("lblInfoText.Text")
    Me.lblInfoText.TextAlign = CType(resources.GetObject("lblInfoText.TextAlign"), System.Drawing.ContentAlignment)
    Me.lblInfoText.Visible = CType(resources.GetObject("lblInfoText.Visible"), Boolean)
    '
    'Label3
    '
    Me.Label3.Enabled = CType(resources.GetObject("Label3.Enabled"), Boolean)
    Me.Label3.Font = CType(resources.GetObject("Label3.Font"), System.Drawing.Font)
    Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.Point)
    Me.Label3.Size = CType(resources.GetObject("Label3.Size"), System.Drawing.Size)
    Me.Label3.Text = resources.GetString("Label3.Text")
    Me.Label3.TextAlign = CType(resources.GetObject("Label3.TextAlign"), System.Drawing.ContentAlignment)
    Me.Label3.Visible = CType(resources.GetObject("Label3.Visible"), Boolean)
    '
    'btnPostalAddress
    '
    Me.btnPostalAddress.Enabled = CType(resources.GetObject("btnPostalAddress.Enabled"), Boolean)
    Me.btnPostalAddress.Font = CType(resources.GetObject("btnPostalAddress.Font"), System.Drawing.Font)
    Me.btnPostalAddress.Location = CType(resources.GetObject("btnPostalAddress.Location"), System.Drawing.Point)
    Me.btnPostalAddress.Size = CType(resources.GetObject("btnPostalAddress.Size"), System.Drawing.Size)
    Me.btnPostalAddress.Text = resources.GetString("btnPostalAddress.Text")
    Me.btnPostalAddress.Visible = CType(resources.GetObject("btnPostalAddress.Visible"), Boolean)
    '
    'btnBankAccount
    '
    Me.btnBankAccount.Enabled = CType(resources.GetObject("btnBankAccount.Enabled"), Boolean)
    Me.btnBankAccount.Font = CType(resources.GetObject("btnBankAccount.Font"), System.Drawing.Font)
    Me.btnBankAccount.Location = CType(resources.GetObject("btnBankAccount.Location"), System.Drawing.Point)
    Me.btnBankAccount.Size = CType(resources.GetObject("btnBankAccount.Size"), System.Drawing.Size)
    Me.btnBankAccount.Text = resources.GetString("btnBankAccount.Text")
    Me.btnBankAccount.Visible = CType(resources.GetObject("btnBankAccount.Visible"), Boolean)
    '
    'Label6
    '
    Me.Label6.Enabled = CType(resources.GetObject("Label6.Enabled"), Boolean)
    Me.Label6.Font = CType(resources.GetObject("Label6.Font"), System.Drawing.Font)
    Me.Label6.Location = CType(resources.GetObject("Label6.Location"), System.Drawing.Point)
    Me.Label6.Size = CType(resources.GetObject("Label6.Size"), System.Drawing.Size)
    Me.Label6.Text = resources.GetString("Label6.Text")
    Me.Label6.TextAlign = CType(resources.GetObject("Label6.TextAlign"), System.Drawing.ContentAlignment)
    Me.Label6.Visible = CType(resources.GetObject("Label6.Visible"), Boolean)
    '
    'lblOwner
    '
    Me.lblOwner.Enabled = CType(resources.GetObject("lblOwner.Enabled"), Boolean)
    Me.lblOwner.Font = CType(resources.GetObject("lblOwner.Font"), System.Drawing.Font)
    Me.lblOwner.Location = CType(resources.GetObject("lblOwner.Location"), System.Drawing.Point)
    Me.lblOwner.Size = CType(resources.GetObject("lblOwner.Size"), System.Drawing.Size)
    Me.lblOwner.Text = resources.GetString("lblOwner.Text")
    Me.lblOwner.TextAlign = CType(resources.GetObject("lblOwner.TextAlign"), System.Drawing.ContentAlignment)
    Me.lblOwner.Visible = CType(resources.GetObject("lblOwner.Visible"), Boolean)
    '
    'mnuMenu
    '
    Me.mnuMenu.MenuItems.Add(Me.MenuItem3)
    '
    'MenuItem3
    '
    Me.MenuItem3.Enabled = CType(resources.GetObject("MenuItem3.Enabled"), Boolean)
    Me.MenuItem3.Text = resources.GetString("MenuItem3.Text")
    '
    'frmLicence
    '
    Me.BackColor = System.Drawing.Color.Gainsboro
    Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
    Me.Controls.Add(Me.lblInfoText)
    Me.Controls.Add(Me.lblOwner)
    Me.Controls.Add(Me.chkFullVersion)
    Me.Controls.Add(Me.Label6)
    Me.Controls.Add(Me.btnBankAccount)
    Me.Controls.Add(Me.btnPostalAddress)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.btnActivateLicence)
    Me.Controls.Add(Me.lblName)
    Me.Controls.Add(Me.txtLicence)
    Me.Controls.Add(Me.lblLizenzkey)
    Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
    Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
    Me.Menu = Me.mnuMenu
    Me.Text = resources.GetString("$this.Text")
    Me.Visible = CType(resources.GetObject("$this.Visible"), Boolean)

  End Sub

#End Region

End Class
