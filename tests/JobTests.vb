Imports System.IO

''' <summary>One test for each job of the program, driven through its own windows.</summary>
Public Class JobTests
	Inherits ProgramTest

	''' <summary>
	''' Three dictionaries come from two places. Two lie beside the program and are found by their
	''' .dat ending. One lies elsewhere and is found through the path that Dictionaries.txt holds.
	''' The stored LastDictionary picks which one opens first.
	''' </summary>
	<Fact>
	Public Sub StartListsTheDictionariesAndReopensTheLastOne()
		WriteDictionary("English-German.dat", EnglishGerman)
		WriteDictionary("German-French.dat", {"Haus" & vbTab & "maison"})
		' WriteDictionary returns the path it wrote, so Dictionaries.txt holds just that one path,
		' with no line end.
		File.WriteAllText(Path.Combine(Folder, "Dictionaries.txt"), WriteDictionary("Spanish-English.dat", {"casa" & vbTab & "house"}, Elsewhere))
		SetSetting("LastDictionary", "German-French (0KB)")
		' False leaves the registration prompt to this test, so its two captions can be checked
		' before it is answered.
		Using oRun As New ProgramRun(False)
			Dim oPrompt As frmAbout = ProgramRun.Dialog(Of frmAbout)()
			Assert.Equal({"Enter registration key", "Test demo version"}, oPrompt.Invoke(Function() {oPrompt.btnRegistrate.Text, oPrompt.btnTestDemo.Text}))
			ProgramRun.Press(oPrompt.btnTestDemo)
			oRun.Ready()
			Dim oWindow As frmDictionary = oRun.Window
			' The order of the box's items is not checked, so the names are sorted before
			' comparing. Each name carries its size, and these small files read (0KB).
			Assert.Equal({"English-German (0KB)", "German-French (0KB)", "Spanish-English (0KB)"}, oRun.UI(Function() oWindow.cboDictionaries.Items.Cast(Of String).OrderBy(Function(s) s).ToArray()))
			' With German-French open in its first direction, the label names the left language.
			' The button shows the opposite direction, the one a click would switch to.
			Assert.Equal({"German-French (0KB)", "German word:", "French  translations", "Fre ->  Ger"},
						 oRun.UI(Function() {oWindow.cboDictionaries.Text, oWindow.lblSearch.Text, oWindow.lbTranslations.Text, oWindow.btnDirection.Text}))
			' No word is typed, so the list starts at the first entry. Being entry 0, it reads
			' <demo> in the unregistered program.
			Assert.Equal({"Haus: <demo>"}, oRun.Rows())
		End Using
	End Sub

	''' <summary>
	''' Typing ho lists only the three entries that start with it. Home and house, entries 6 and 8,
	''' read &lt;demo&gt;.
	''' </summary>
	<Fact>
	Public Sub LookUpAWord()
		WriteDictionary("English-German.dat", EnglishGerman)
		Using oRun As New ProgramRun()
			oRun.Type("ho")
			Assert.Equal({"home: <demo>", "horse: Pferd", "house: <demo>"}, oRun.Rows())
		End Using
	End Sub

	<Fact>
	Public Sub ReverseTheDirection()
		WriteDictionary("English-German.dat", EnglishGerman)
		Using oRun As New ProgramRun()
			oRun.Click(oRun.Window.btnDirection)
			oRun.Type("heim")
			' Heim is the first translation of home and the second of house, so it shows as one
			' row with both English words. House is entry 8, so its part reads <demo>.
			Assert.Equal({"Heim: home; <demo>"}, oRun.Rows())
			Assert.Equal({"German word:", "Eng ->  Ger"}, oRun.UI(Function() {oRun.Window.lblSearch.Text, oRun.Window.btnDirection.Text}))
			' The chosen direction is stored at once, as the text 1.
			Assert.Equal("1", Setting("LastDirection"))
		End Using
	End Sub

	''' <summary>
	''' A page holds eight rows. The next page starts at house, entry 8, and the previous one
	''' returns to apple, entry 0.
	''' </summary>
	<Fact>
	Public Sub PageThroughEntries()
		WriteDictionary("English-German.dat", EnglishGerman)
		Using oRun As New ProgramRun()
			oRun.Click(oRun.Window.btnNextPage)
			Assert.Equal({"house: <demo>", "milk: Milch", "moon: <demo>", "street: Straße; Gasse", "sun: <demo>", "train: Zug", "tree: <demo>", "water: Wasser"}, oRun.Rows())
			oRun.Click(oRun.Window.btnPreviousPage)
			Assert.Equal({"apple: <demo>", "bird: Vogel", "cat: <demo>", "dog: Hund", "girl: <demo>", "hand: Hand", "home: <demo>", "horse: Pferd"}, oRun.Rows())
		End Using
	End Sub

	''' <summary>
	''' Selecting a row opens the details panel with the searched word and one translation per line,
	''' taken from the |-separated right side.
	''' </summary>
	<Fact>
	Public Sub ShowAndHideTheDetailsOfARow()
		WriteDictionary("English-German.dat", EnglishGerman)
		Using oRun As New ProgramRun()
			Dim oWindow As frmDictionary = oRun.Window
			oRun.Type("street")
			oRun.UI(Sub() oWindow.lstTranslations.SelectedIndex = 0)
			Assert.Equal({"True", "street", "Straße", "Gasse"}, oRun.UI(Function() {oWindow.pnlDetails.Visible.ToString()}.Concat({oWindow.lblDetailSearch.Text}).Concat(oWindow.txtDetailTranslations.Lines).ToArray()))
			oRun.Click(oWindow.btnHideDetails)
			Assert.False(oRun.UI(Function() oWindow.pnlDetails.Visible))
			' A change to no row selected, as when the list is cleared, shows nothing.
			oRun.UI(Sub() oWindow.lstTranslations.SelectedIndex = -1)
			Assert.False(oRun.UI(Function() oWindow.pnlDetails.Visible))
		End Using
	End Sub

	''' <summary>
	''' The counts follow the file's two indexes: 16 left words, one per line, and 19 right words,
	''' one per |-separated part. Heim is therefore counted twice.
	''' </summary>
	<Fact>
	Public Sub DictionaryInfo()
		WriteDictionary("English-German.dat", EnglishGerman)
		Using oRun As New ProgramRun()
			ProgramRun.Press(oRun.Window.btnInfo)
			Assert.Equal("16 English words" & vbNewLine & "19 German words", oRun.Answer())
		End Using
	End Sub

	<Fact>
	Public Sub ChooseADictionary()
		WriteDictionary("English-German.dat", EnglishGerman)
		WriteDictionary("German-French.dat", {"Haus" & vbTab & "maison", "Hund" & vbTab & "chien"})
		SetSetting("LastDictionary", "English-German (0KB)")
		Using oRun As New ProgramRun()
			Dim oWindow As frmDictionary = oRun.Window
			oRun.UI(Sub() oWindow.cboDictionaries.SelectedIndex = oWindow.cboDictionaries.FindStringExact("German-French (0KB)"))
			' Setting SelectedIndex through UI does not wait for the new dictionary to load, so
			' the rows are read only after the program is idle.
			oRun.WaitUntilIdle()
			Assert.Equal({"Haus: <demo>", "Hund: chien"}, oRun.Rows())
			Assert.Equal("German word:", oRun.UI(Function() oWindow.lblSearch.Text))
			' The choice is stored under the caption shown in the box, size included.
			Assert.Equal("German-French (0KB)", Setting("LastDictionary"))
			' A dictionary that can no longer be opened is reported and the program ends.
			File.Delete(Path.Combine(Folder, "English-German.dat"))
			' BeginInvoke is used in place of UI because the handler stays in the error box until
			' it is answered, and the program then ends, so a waiting call would not return.
			' EndInvoke follows only after the thread has ended.
			Dim oChoice As IAsyncResult = oWindow.BeginInvoke(New Action(Sub() oWindow.cboDictionaries.SelectedIndex = oWindow.cboDictionaries.FindStringExact("English-German (0KB)")))
			' The error box is found by the type name of the message box form of the Windows Forms
			' in use, and it has a single button.
			Dim oBox As Form = ProgramRun.Dialog(Of Form)("MessageBoxForm")
			ProgramRun.Press(oBox.Controls.OfType(Of Button).Single())
			Assert.True(oRun.Ended())
			oWindow.EndInvoke(oChoice)
		End Using
	End Sub

	<Fact>
	Public Sub OpenADictionaryFromElsewhere()
		WriteDictionary("English-German.dat", EnglishGerman)
		Dim sPath As String = WriteDictionary("Spanish-English.dat", {"casa" & vbTab & "house", "perro" & vbTab & "dog"}, Elsewhere)
		Using oRun As New ProgramRun()
			' Press does not wait, so ChooseFile can then find the file dialog and answer it.
			ProgramRun.Press(oRun.Window.btnOpenFileDialog)
			oRun.ChooseFile(sPath)
			' A dictionary opened from elsewhere is named from its file name with its size, like
			' the others, and becomes the one shown.
			Assert.Equal({"Spanish-English (0KB)", "Spanish word:"}, oRun.UI(Function() {oRun.Window.cboDictionaries.Text, oRun.Window.lblSearch.Text}))
			Assert.Equal({"casa: <demo>", "perro: dog"}, oRun.Rows())
			' Its path is written to Dictionaries.txt, which did not exist before, so the file
			' holds just that path.
			Assert.Equal(sPath, File.ReadAllText(Path.Combine(Folder, "Dictionaries.txt")))
		End Using
	End Sub

	''' <summary>
	''' The second dictionary is written after the program has started, so the box lists it only
	''' after Refresh is clicked.
	''' </summary>
	<Fact>
	Public Sub RefreshTheList()
		WriteDictionary("English-German.dat", EnglishGerman)
		Using oRun As New ProgramRun()
			WriteDictionary("German-French.dat", {"Haus" & vbTab & "maison"})
			oRun.Click(oRun.Window.mnuRefresh)
			Assert.Equal({"English-German (0KB)", "German-French (0KB)"}, oRun.UI(Function() oRun.Window.cboDictionaries.Items.Cast(Of String).OrderBy(Function(s) s).ToArray()))
		End Using
	End Sub

	''' <summary>
	''' Inverting makes the button show the current direction, English to German, where it showed
	''' the opposite before. The setting is stored as the text -1.
	''' </summary>
	<Fact>
	Public Sub InvertTheDirectionButton()
		WriteDictionary("English-German.dat", EnglishGerman)
		Using oRun As New ProgramRun()
			oRun.Click(oRun.Window.mnuInvert)
			Assert.Equal({"Eng ->  Ger", "English word:"}, oRun.UI(Function() {oRun.Window.btnDirection.Text, oRun.Window.lblSearch.Text}))
			Assert.Equal("-1", Setting("InvertButton"))
		End Using
	End Sub

	<Fact>
	Public Sub UseTheClipboard()
		WriteDictionary("English-German.dat", EnglishGerman)
		Using oRun As New ProgramRun()
			Dim oWindow As frmDictionary = oRun.Window
			' Paste searches only the first line of a clipboard text. Copy then takes the two
			' selected letters.
			oRun.UI(Sub() Clipboard.SetText("dog" & vbCrLf & "cat"))
			oRun.Click(oWindow.mnuPaste)
			Assert.Equal({"dog: Hund"}, oRun.Rows())
			oRun.UI(Sub() oWindow.txtSearch.Select(0, 2))
			oRun.Click(oWindow.mnuCopy)
			Assert.Equal("do", oRun.UI(Function() Clipboard.GetText()))
			' After the copy, Cut leaves the clipboard holding the whole word and the search box
			' empty.
			oRun.Click(oWindow.mnuCut)
			Assert.Equal({"dog", ""}, oRun.UI(Function() {Clipboard.GetText(), oWindow.txtSearch.Text}))
			' Clear empties the clipboard, so no later test starts with a clipboard text that the
			' program would offer to search.
			oRun.Click(oWindow.mnuClear)
			Assert.False(oRun.UI(Function() Clipboard.ContainsText()))
		End Using
	End Sub

	<Fact>
	Public Sub Registration()
		WriteDictionary("English-German.dat", EnglishGerman)
		Using oRun As New ProgramRun()
			ProgramRun.Press(oRun.Window.mnuLicence)
			Dim oLicence As frmLicence = ProgramRun.Dialog(Of frmLicence)()
			Assert.Equal(Environment.UserName, oRun.UI(Function() oLicence.lblOwner.Text))
			oRun.UI(Sub() oLicence.txtLicence.Text = "ABCDEFGHIJKLM")
			ProgramRun.Press(oLicence.btnActivateLicence)
			Assert.Equal("Invalid registration key!", oRun.Answer())
			' Both buttons show a text that quotes the owner name.
			For Each oButton As Button In {oLicence.btnPostalAddress, oLicence.btnBankAccount}
				ProgramRun.Press(oButton)
				Assert.Contains("Jane Example", oRun.Answer())
				Assert.Contains("""" & Environment.UserName & """", oRun.Answer())
			Next
			' Passing the form closes it as its close box does. The menu still reads
			' Registration..., and the licence setting exists but is empty rather than missing.
			oRun.Dismiss(oLicence)
			Assert.Equal({"Registration...", "False"}, oRun.UI(Function() {oRun.Window.mnuLicence.Text, oLicence.chkFullVersion.Checked.ToString()}))
			Assert.Equal("", Setting("Licence"))
		End Using
	End Sub

	<Fact>
	Public Sub About()
		WriteDictionary("English-German.dat", EnglishGerman)
		Using oRun As New ProgramRun()
			ProgramRun.Press(oRun.Window.mnuAbout)
			Dim oAbout As frmAbout = ProgramRun.Dialog(Of frmAbout)()
			' Opened from the menu, the about window shows OK on its first button and hides the
			' demo button.
			Assert.Equal({"OK", "False"}, oRun.UI(Function() {oAbout.btnRegistrate.Text, oAbout.btnTestDemo.Visible.ToString()}))
			oRun.Dismiss(oAbout.btnRegistrate)
		End Using
	End Sub

	<Fact>
	Public Sub Quit()
		WriteDictionary("English-German.dat", EnglishGerman)
		Using oRun As New ProgramRun()
			ProgramRun.Press(oRun.Window.mnuQuit)
			' Ended waits up to the run's timeout for Main to return.
			Assert.True(oRun.Ended())
		End Using
	End Sub

	''' <summary>
	''' The list's height and row count change together: 118 pixels hold 8 rows and 194 hold 14.
	''' Opening a dialog grows the list, and putting the focus back on the search box shrinks it
	''' again.
	''' </summary>
	<Fact>
	Public Sub SoftKeyboard()
		WriteDictionary("English-German.dat", EnglishGerman)
		Using oRun As New ProgramRun()
			Dim oWindow As frmDictionary = oRun.Window
			Assert.Equal({118, 8}, oRun.UI(Function() {oWindow.lstTranslations.Height, oWindow.lstTranslations.Items.Count}))
			ProgramRun.Press(oWindow.mnuAbout)
			Dim oAbout As frmAbout = ProgramRun.Dialog(Of frmAbout)()
			' Waiting until idle lets the program handle the change before the list is measured.
			oRun.WaitUntilIdle()
			Assert.Equal({194, 14}, oRun.UI(Function() {oWindow.lstTranslations.Height, oWindow.lstTranslations.Items.Count}))
			oRun.Dismiss(oAbout.btnRegistrate)
			oRun.Focus(oWindow.txtSearch)
			Assert.Equal({118, 8}, oRun.UI(Function() {oWindow.lstTranslations.Height, oWindow.lstTranslations.Items.Count}))
		End Using
	End Sub

End Class
