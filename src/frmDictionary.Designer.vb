Partial Class frmDictionary
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents lstTranslations As System.Windows.Forms.ListBox
    Friend WithEvents btnPreviousPage As System.Windows.Forms.Button
    Friend WithEvents btnNextPage As System.Windows.Forms.Button
    Public WithEvents ctlInputPanel As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents ctlTimer As System.Windows.Forms.Timer
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents mnuMenu As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLicence As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCut As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPaste As System.Windows.Forms.MenuItem
    Friend WithEvents pnlDetails As System.Windows.Forms.Panel
    Friend WithEvents btnHideDetails As System.Windows.Forms.Button
    Friend WithEvents lblDetailSearch As System.Windows.Forms.Label
    Friend WithEvents txtDetailTranslations As System.Windows.Forms.TextBox
    Friend WithEvents pnlDetailShadow As System.Windows.Forms.Panel
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents cboDictionaries As System.Windows.Forms.ComboBox
    Friend WithEvents btnDirection As System.Windows.Forms.Button
    Friend WithEvents lbTranslations As System.Windows.Forms.Label
    Friend WithEvents lblNotFound As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents mnuClear As System.Windows.Forms.MenuItem
    Friend WithEvents btnOpenFileDialog As System.Windows.Forms.PictureBox
    Friend WithEvents mnuInvert As System.Windows.Forms.MenuItem
    Friend WithEvents btnInfo As System.Windows.Forms.Button
    Friend WithEvents mnuRefresh As System.Windows.Forms.MenuItem

    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDictionary))
        Me.lstTranslations = New System.Windows.Forms.ListBox
        Me.lbTranslations = New System.Windows.Forms.Label
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.btnPreviousPage = New System.Windows.Forms.Button
        Me.btnNextPage = New System.Windows.Forms.Button
        Me.ctlInputPanel = New Microsoft.WindowsCE.Forms.InputPanel
        Me.ctlTimer = New System.Windows.Forms.Timer
        Me.lblSearch = New System.Windows.Forms.Label
        Me.mnuMenu = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuLicence = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.mnuQuit = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuInvert = New System.Windows.Forms.MenuItem
        Me.mnuRefresh = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuCopy = New System.Windows.Forms.MenuItem
        Me.mnuCut = New System.Windows.Forms.MenuItem
        Me.mnuPaste = New System.Windows.Forms.MenuItem
        Me.mnuClear = New System.Windows.Forms.MenuItem
        Me.pnlDetails = New System.Windows.Forms.Panel
        Me.btnHideDetails = New System.Windows.Forms.Button
        Me.txtDetailTranslations = New System.Windows.Forms.TextBox
        Me.lblDetailSearch = New System.Windows.Forms.Label
        Me.pnlDetailShadow = New System.Windows.Forms.Panel
        Me.cboDictionaries = New System.Windows.Forms.ComboBox
        Me.btnDirection = New System.Windows.Forms.Button
        Me.btnInfo = New System.Windows.Forms.Button
        Me.lblNotFound = New System.Windows.Forms.Label
        Me.btnOpenFileDialog = New System.Windows.Forms.PictureBox
        '
        'lstTranslations
        '
        Me.lstTranslations.Enabled = CType(resources.GetObject("lstTranslations.Enabled"), Boolean)
        Me.lstTranslations.Font = CType(resources.GetObject("lstTranslations.Font"), System.Drawing.Font)
        Me.lstTranslations.IntegralHeight = False
        Me.lstTranslations.Location = CType(resources.GetObject("lstTranslations.Location"), System.Drawing.Point)
        Me.lstTranslations.Size = CType(resources.GetObject("lstTranslations.Size"), System.Drawing.Size)
        Me.lstTranslations.Visible = CType(resources.GetObject("lstTranslations.Visible"), Boolean)
        '
        'lbTranslations
        '
        Me.lbTranslations.Enabled = CType(resources.GetObject("lbTranslations.Enabled"), Boolean)
        Me.lbTranslations.Font = CType(resources.GetObject("lbTranslations.Font"), System.Drawing.Font)
        Me.lbTranslations.Location = CType(resources.GetObject("lbTranslations.Location"), System.Drawing.Point)
        Me.lbTranslations.Size = CType(resources.GetObject("lbTranslations.Size"), System.Drawing.Size)
        Me.lbTranslations.Text = resources.GetString("lbTranslations.Text")
        Me.lbTranslations.TextAlign = CType(resources.GetObject("lbTranslations.TextAlign"), System.Drawing.ContentAlignment)
        Me.lbTranslations.Visible = CType(resources.GetObject("lbTranslations.Visible"), Boolean)
        '
        'txtSearch
        '
        Me.txtSearch.Enabled = CType(resources.GetObject("txtSearch.Enabled"), Boolean)
        Me.txtSearch.Font = CType(resources.GetObject("txtSearch.Font"), System.Drawing.Font)
        Me.txtSearch.Location = CType(resources.GetObject("txtSearch.Location"), System.Drawing.Point)
        Me.txtSearch.MaxLength = CType(resources.GetObject("txtSearch.MaxLength"), Integer)
        Me.txtSearch.Multiline = CType(resources.GetObject("txtSearch.Multiline"), Boolean)
        Me.txtSearch.PasswordChar = CType(resources.GetObject("txtSearch.PasswordChar"), Char)
        Me.txtSearch.ScrollBars = CType(resources.GetObject("txtSearch.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtSearch.Size = CType(resources.GetObject("txtSearch.Size"), System.Drawing.Size)
        Me.txtSearch.Text = resources.GetString("txtSearch.Text")
        Me.txtSearch.TextAlign = CType(resources.GetObject("txtSearch.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtSearch.Visible = CType(resources.GetObject("txtSearch.Visible"), Boolean)
        Me.txtSearch.WordWrap = CType(resources.GetObject("txtSearch.WordWrap"), Boolean)
        '
        'btnPreviousPage
        '
        Me.btnPreviousPage.Enabled = CType(resources.GetObject("btnPreviousPage.Enabled"), Boolean)
        Me.btnPreviousPage.Font = CType(resources.GetObject("btnPreviousPage.Font"), System.Drawing.Font)
        Me.btnPreviousPage.Location = CType(resources.GetObject("btnPreviousPage.Location"), System.Drawing.Point)
        Me.btnPreviousPage.Size = CType(resources.GetObject("btnPreviousPage.Size"), System.Drawing.Size)
        Me.btnPreviousPage.Text = resources.GetString("btnPreviousPage.Text")
        Me.btnPreviousPage.Visible = CType(resources.GetObject("btnPreviousPage.Visible"), Boolean)
        '
        'btnNextPage
        '
        Me.btnNextPage.Enabled = CType(resources.GetObject("btnNextPage.Enabled"), Boolean)
        Me.btnNextPage.Font = CType(resources.GetObject("btnNextPage.Font"), System.Drawing.Font)
        Me.btnNextPage.Location = CType(resources.GetObject("btnNextPage.Location"), System.Drawing.Point)
        Me.btnNextPage.Size = CType(resources.GetObject("btnNextPage.Size"), System.Drawing.Size)
        Me.btnNextPage.Text = resources.GetString("btnNextPage.Text")
        Me.btnNextPage.Visible = CType(resources.GetObject("btnNextPage.Visible"), Boolean)
        '
        'ctlTimer
        '
        Me.ctlTimer.Enabled = True
        '
        'lblSearch
        '
        Me.lblSearch.Enabled = CType(resources.GetObject("lblSearch.Enabled"), Boolean)
        Me.lblSearch.Font = CType(resources.GetObject("lblSearch.Font"), System.Drawing.Font)
        Me.lblSearch.Location = CType(resources.GetObject("lblSearch.Location"), System.Drawing.Point)
        Me.lblSearch.Size = CType(resources.GetObject("lblSearch.Size"), System.Drawing.Size)
        Me.lblSearch.Text = resources.GetString("lblSearch.Text")
        Me.lblSearch.TextAlign = CType(resources.GetObject("lblSearch.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblSearch.Visible = CType(resources.GetObject("lblSearch.Visible"), Boolean)
        '
        'mnuMenu
        '
        Me.mnuMenu.MenuItems.Add(Me.MenuItem1)
        Me.mnuMenu.MenuItems.Add(Me.MenuItem3)
        Me.mnuMenu.MenuItems.Add(Me.MenuItem2)
        '
        'MenuItem1
        '
        Me.MenuItem1.Enabled = CType(resources.GetObject("MenuItem1.Enabled"), Boolean)
        Me.MenuItem1.MenuItems.Add(Me.mnuLicence)
        Me.MenuItem1.MenuItems.Add(Me.mnuAbout)
        Me.MenuItem1.MenuItems.Add(Me.mnuQuit)
        Me.MenuItem1.Text = resources.GetString("MenuItem1.Text")
        '
        'mnuLicence
        '
        Me.mnuLicence.Enabled = CType(resources.GetObject("mnuLicence.Enabled"), Boolean)
        Me.mnuLicence.Text = resources.GetString("mnuLicence.Text")
        '
        'mnuAbout
        '
        Me.mnuAbout.Enabled = CType(resources.GetObject("mnuAbout.Enabled"), Boolean)
        Me.mnuAbout.Text = resources.GetString("mnuAbout.Text")
        '
        'mnuQuit
        '
        Me.mnuQuit.Enabled = CType(resources.GetObject("mnuQuit.Enabled"), Boolean)
        Me.mnuQuit.Text = resources.GetString("mnuQuit.Text")
        '
        'MenuItem3
        '
        Me.MenuItem3.Enabled = CType(resources.GetObject("MenuItem3.Enabled"), Boolean)
        Me.MenuItem3.MenuItems.Add(Me.mnuInvert)
        Me.MenuItem3.MenuItems.Add(Me.mnuRefresh)
        Me.MenuItem3.Text = resources.GetString("MenuItem3.Text")
        '
        'mnuInvert
        '
        Me.mnuInvert.Enabled = CType(resources.GetObject("mnuInvert.Enabled"), Boolean)
        Me.mnuInvert.Text = resources.GetString("mnuInvert.Text")
        '
        'mnuRefresh
        '
        Me.mnuRefresh.Enabled = CType(resources.GetObject("mnuRefresh.Enabled"), Boolean)
        Me.mnuRefresh.Text = resources.GetString("mnuRefresh.Text")
        '
        'MenuItem2
        '
        Me.MenuItem2.Enabled = CType(resources.GetObject("MenuItem2.Enabled"), Boolean)
        Me.MenuItem2.MenuItems.Add(Me.mnuCopy)
        Me.MenuItem2.MenuItems.Add(Me.mnuCut)
        Me.MenuItem2.MenuItems.Add(Me.mnuPaste)
        Me.MenuItem2.MenuItems.Add(Me.mnuClear)
        Me.MenuItem2.Text = resources.GetString("MenuItem2.Text")
        '
        'mnuCopy
        '
        Me.mnuCopy.Enabled = CType(resources.GetObject("mnuCopy.Enabled"), Boolean)
        Me.mnuCopy.Text = resources.GetString("mnuCopy.Text")
        '
        'mnuCut
        '
        Me.mnuCut.Enabled = CType(resources.GetObject("mnuCut.Enabled"), Boolean)
        Me.mnuCut.Text = resources.GetString("mnuCut.Text")
        '
        'mnuPaste
        '
        Me.mnuPaste.Enabled = CType(resources.GetObject("mnuPaste.Enabled"), Boolean)
        Me.mnuPaste.Text = resources.GetString("mnuPaste.Text")
        '
        'mnuClear
        '
        Me.mnuClear.Enabled = CType(resources.GetObject("mnuClear.Enabled"), Boolean)
        Me.mnuClear.Text = resources.GetString("mnuClear.Text")
        '
        'pnlDetails
        '
        Me.pnlDetails.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlDetails.Controls.Add(Me.btnHideDetails)
        Me.pnlDetails.Controls.Add(Me.txtDetailTranslations)
        Me.pnlDetails.Controls.Add(Me.lblDetailSearch)
        Me.pnlDetails.Enabled = CType(resources.GetObject("pnlDetails.Enabled"), Boolean)
        Me.pnlDetails.Location = CType(resources.GetObject("pnlDetails.Location"), System.Drawing.Point)
        Me.pnlDetails.Size = CType(resources.GetObject("pnlDetails.Size"), System.Drawing.Size)
        Me.pnlDetails.Text = resources.GetString("pnlDetails.Text")
        Me.pnlDetails.Visible = CType(resources.GetObject("pnlDetails.Visible"), Boolean)
        '
        'btnHideDetails
        '
        Me.btnHideDetails.Enabled = CType(resources.GetObject("btnHideDetails.Enabled"), Boolean)
        Me.btnHideDetails.Font = CType(resources.GetObject("btnHideDetails.Font"), System.Drawing.Font)
        Me.btnHideDetails.Location = CType(resources.GetObject("btnHideDetails.Location"), System.Drawing.Point)
        Me.btnHideDetails.Size = CType(resources.GetObject("btnHideDetails.Size"), System.Drawing.Size)
        Me.btnHideDetails.Text = resources.GetString("btnHideDetails.Text")
        Me.btnHideDetails.Visible = CType(resources.GetObject("btnHideDetails.Visible"), Boolean)
        '
        'txtDetailTranslations
        '
        Me.txtDetailTranslations.Enabled = CType(resources.GetObject("txtDetailTranslations.Enabled"), Boolean)
        Me.txtDetailTranslations.Font = CType(resources.GetObject("txtDetailTranslations.Font"), System.Drawing.Font)
        Me.txtDetailTranslations.Location = CType(resources.GetObject("txtDetailTranslations.Location"), System.Drawing.Point)
        Me.txtDetailTranslations.MaxLength = CType(resources.GetObject("txtDetailTranslations.MaxLength"), Integer)
        Me.txtDetailTranslations.Multiline = CType(resources.GetObject("txtDetailTranslations.Multiline"), Boolean)
        Me.txtDetailTranslations.PasswordChar = CType(resources.GetObject("txtDetailTranslations.PasswordChar"), Char)
        Me.txtDetailTranslations.ScrollBars = CType(resources.GetObject("txtDetailTranslations.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtDetailTranslations.Size = CType(resources.GetObject("txtDetailTranslations.Size"), System.Drawing.Size)
        Me.txtDetailTranslations.Text = resources.GetString("txtDetailTranslations.Text")
        Me.txtDetailTranslations.TextAlign = CType(resources.GetObject("txtDetailTranslations.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtDetailTranslations.Visible = CType(resources.GetObject("txtDetailTranslations.Visible"), Boolean)
        Me.txtDetailTranslations.WordWrap = CType(resources.GetObject("txtDetailTranslations.WordWrap"), Boolean)
        '
        'lblDetailSearch
        '
        Me.lblDetailSearch.Enabled = CType(resources.GetObject("lblDetailSearch.Enabled"), Boolean)
        Me.lblDetailSearch.Font = CType(resources.GetObject("lblDetailSearch.Font"), System.Drawing.Font)
        Me.lblDetailSearch.Location = CType(resources.GetObject("lblDetailSearch.Location"), System.Drawing.Point)
        Me.lblDetailSearch.Size = CType(resources.GetObject("lblDetailSearch.Size"), System.Drawing.Size)
        Me.lblDetailSearch.Text = resources.GetString("lblDetailSearch.Text")
        Me.lblDetailSearch.TextAlign = CType(resources.GetObject("lblDetailSearch.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblDetailSearch.Visible = CType(resources.GetObject("lblDetailSearch.Visible"), Boolean)
        '
        'pnlDetailShadow
        '
        Me.pnlDetailShadow.BackColor = System.Drawing.Color.Black
        Me.pnlDetailShadow.Enabled = CType(resources.GetObject("pnlDetailShadow.Enabled"), Boolean)
        Me.pnlDetailShadow.Location = CType(resources.GetObject("pnlDetailShadow.Location"), System.Drawing.Point)
        Me.pnlDetailShadow.Size = CType(resources.GetObject("pnlDetailShadow.Size"), System.Drawing.Size)
        Me.pnlDetailShadow.Text = resources.GetString("pnlDetailShadow.Text")
        Me.pnlDetailShadow.Visible = CType(resources.GetObject("pnlDetailShadow.Visible"), Boolean)
        '
        'cboDictionaries
        '
        Me.cboDictionaries.Enabled = CType(resources.GetObject("cboDictionaries.Enabled"), Boolean)
        Me.cboDictionaries.Font = CType(resources.GetObject("cboDictionaries.Font"), System.Drawing.Font)
        Me.cboDictionaries.Location = CType(resources.GetObject("cboDictionaries.Location"), System.Drawing.Point)
        Me.cboDictionaries.Size = CType(resources.GetObject("cboDictionaries.Size"), System.Drawing.Size)
        Me.cboDictionaries.Text = resources.GetString("cboDictionaries.Text")
        Me.cboDictionaries.Visible = CType(resources.GetObject("cboDictionaries.Visible"), Boolean)
        '
        'btnDirection
        '
        Me.btnDirection.Enabled = CType(resources.GetObject("btnDirection.Enabled"), Boolean)
        Me.btnDirection.Font = CType(resources.GetObject("btnDirection.Font"), System.Drawing.Font)
        Me.btnDirection.Location = CType(resources.GetObject("btnDirection.Location"), System.Drawing.Point)
        Me.btnDirection.Size = CType(resources.GetObject("btnDirection.Size"), System.Drawing.Size)
        Me.btnDirection.Text = resources.GetString("btnDirection.Text")
        Me.btnDirection.Visible = CType(resources.GetObject("btnDirection.Visible"), Boolean)
        '
        'btnInfo
        '
        Me.btnInfo.Enabled = CType(resources.GetObject("btnInfo.Enabled"), Boolean)
        Me.btnInfo.Font = CType(resources.GetObject("btnInfo.Font"), System.Drawing.Font)
        Me.btnInfo.Location = CType(resources.GetObject("btnInfo.Location"), System.Drawing.Point)
        Me.btnInfo.Size = CType(resources.GetObject("btnInfo.Size"), System.Drawing.Size)
        Me.btnInfo.Text = resources.GetString("btnInfo.Text")
        Me.btnInfo.Visible = CType(resources.GetObject("btnInfo.Visible"), Boolean)
        '
        'lblNotFound
        '
        Me.lblNotFound.Enabled = CType(resources.GetObject("lblNotFound.Enabled"), Boolean)
        Me.lblNotFound.Font = CType(resources.GetObject("lblNotFound.Font"), System.Drawing.Font)
        Me.lblNotFound.Location = CType(resources.GetObject("lblNotFound.Location"), System.Drawing.Point)
        Me.lblNotFound.Size = CType(resources.GetObject("lblNotFound.Size"), System.Drawing.Size)
        Me.lblNotFound.Text = resources.GetString("lblNotFound.Text")
        Me.lblNotFound.TextAlign = CType(resources.GetObject("lblNotFound.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblNotFound.Visible = CType(resources.GetObject("lblNotFound.Visible"), Boolean)
        '
        'btnOpenFileDialog
        '
        Me.btnOpenFileDialog.Image = CType(resources.GetObject("btnOpenFileDialog.Image"), System.Drawing.Image)
        Me.btnOpenFileDialog.Location = CType(resources.GetObject("btnOpenFileDialog.Location"), System.Drawing.Point)
        Me.btnOpenFileDialog.Size = CType(resources.GetObject("btnOpenFileDialog.Size"), System.Drawing.Size)
        Me.btnOpenFileDialog.SizeMode = CType(resources.GetObject("btnOpenFileDialog.SizeMode"), System.Windows.Forms.PictureBoxSizeMode)
        Me.btnOpenFileDialog.Text = resources.GetString("btnOpenFileDialog.Text")
        Me.btnOpenFileDialog.Visible = CType(resources.GetObject("btnOpenFileDialog.Visible"), Boolean)
        '
        'frmDictionary
        '
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.btnOpenFileDialog)
        Me.Controls.Add(Me.btnNextPage)
        Me.Controls.Add(Me.lblNotFound)
        Me.Controls.Add(Me.btnInfo)
        Me.Controls.Add(Me.btnDirection)
        Me.Controls.Add(Me.cboDictionaries)
        Me.Controls.Add(Me.pnlDetails)
        Me.Controls.Add(Me.pnlDetailShadow)
        Me.Controls.Add(Me.btnPreviousPage)
        Me.Controls.Add(Me.lbTranslations)
        Me.Controls.Add(Me.lblSearch)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.lstTranslations)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.Menu = Me.mnuMenu
        Me.MinimizeBox = False
        Me.Text = resources.GetString("$this.Text")
        Me.Visible = CType(resources.GetObject("$this.Visible"), Boolean)

    End Sub
End Class
