Imports System.IO

''' <summary>The rules that the jobs rest on, through the program's windows.</summary>
Public Class SearchRules
	Inherits ProgramTest

	''' <summary>
	''' Only entries starting with h are listed, from hand, the first, to house. Milk, the next
	''' entry, is left out.
	''' </summary>
	<Fact>
	Public Sub APrefixListsFromTheFirstEntryThatStartsWithIt()
		WriteDictionary("English-German.dat", EnglishGerman)
		Using oRun As New ProgramRun()
			oRun.Type("h")
			Assert.Equal({"hand: Hand", "home: <demo>", "horse: Pferd", "house: <demo>"}, oRun.Rows())
		End Using
	End Sub

	<Fact>
	Public Sub CaseAndUmlautsAreFoldedAndSecondWordsShown()
		WriteDictionary("English-German.dat", EnglishGerman)
		Using oRun As New ProgramRun()
			oRun.Click(oRun.Window.btnDirection)
			' Upper case and Ä still match Mädchen, since MÄD folds to maed.
			oRun.Type("MÄD")
			Assert.Equal({"Mädchen: girl"}, oRun.Rows())
			' Type clears the box first. Zuhause is the second translation of home, entry 6, so it
			' reads <demo>, and zug sorts before zuhause.
			oRun.Type("zu")
			Assert.Equal({"Zug: train", "Zuhause: <demo>"}, oRun.Rows())
		End Using
	End Sub

	<Fact>
	Public Sub NoMatchShowsNotFoundAndAnEmptyList()
		WriteDictionary("English-German.dat", EnglishGerman)
		Using oRun As New ProgramRun()
			oRun.Type("xyz")
			Assert.Empty(oRun.Rows())
			Assert.True(oRun.UI(Function() oRun.Window.lblNotFound.Visible))
			' A later match hides the label again.
			oRun.Type("ho")
			Assert.False(oRun.UI(Function() oRun.Window.lblNotFound.Visible))
		End Using
	End Sub

	''' <summary>
	''' Both values are stored before the start and read back by the program. The button shows the
	''' current direction, German to English, and the rows start at Apfel, first in folded German
	''' order, from entry 0.
	''' </summary>
	<Fact>
	Public Sub DirectionAndInvertedButtonAreKeptForTheNextStart()
		WriteDictionary("English-German.dat", EnglishGerman)
		SetSetting("LastDirection", "1")
		SetSetting("InvertButton", "-1")
		Using oRun As New ProgramRun()
			Assert.Equal({"German word:", "Ger ->  Eng", "True"}, oRun.UI(Function() {oRun.Window.lblSearch.Text, oRun.Window.btnDirection.Text, oRun.Window.mnuInvert.Checked.ToString()}))
			Assert.Equal("Apfel: <demo>", oRun.Rows()(0))
		End Using
	End Sub

	''' <summary>
	''' False is passed because the question about the clipboard text comes after the registration
	''' prompt and before the main window is ready. Only the first line, cat, is offered, and
	''' answering OK searches for it.
	''' </summary>
	<Fact>
	Public Sub ShortClipboardTextIsOfferedAtStart()
		WriteDictionary("English-German.dat", EnglishGerman)
		Clipboard.SetText("cat" & vbCrLf & "dog")
		Using oRun As New ProgramRun(False)
			ProgramRun.Press(ProgramRun.Dialog(Of frmAbout)().btnTestDemo)
			Assert.Equal("Search for ""cat""?", oRun.Answer())
			oRun.Ready()
			Assert.Equal({"cat: <demo>"}, oRun.Rows())
			' Clearing the clipboard keeps its text from being offered at the next test's start.
			oRun.Click(oRun.Window.mnuClear)
		End Using
	End Sub

	''' <summary>
	''' At 35 characters the text is not offered, so once the program is ready only the main window
	''' is shown.
	''' </summary>
	<Fact>
	Public Sub LongClipboardTextIsNotOffered()
		WriteDictionary("English-German.dat", EnglishGerman)
		Clipboard.SetText("a clipboard text longer than twenty")
		Using oRun As New ProgramRun()
			Assert.Equal({"frmDictionary"}, oRun.UI(Function() Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).Select(Function(f) f.GetType().Name).ToArray()))
			oRun.Click(oRun.Window.mnuClear)
		End Using
	End Sub

End Class

''' <summary>
''' Each test breaks one rule of a dictionary's content or name and checks how the program reports
''' it.
''' </summary>
Public Class DictionaryFileRules
	Inherits ProgramTest

	<Fact>
	Public Sub ALengthThatDoesNotMatchTheIndexesIsInvalid()
		Dim sPath As String = WriteDictionary("English-German.dat", EnglishGerman)
		Dim bytData As List(Of Byte) = File.ReadAllBytes(sPath).ToList()
		' One byte inserted before the 6-byte trailer makes the file longer than its stored index
		' offsets allow. The program still opens its window, but it finds nothing and reports the
		' file again on Info.
		bytData.Insert(bytData.Count - 6, 0)
		File.WriteAllBytes(sPath, bytData.ToArray())
		Using oRun As New ProgramRun(False)
			ProgramRun.Press(ProgramRun.Dialog(Of frmAbout)().btnTestDemo)
			Assert.Equal("Invalid dictionary...", oRun.Answer())
			oRun.Ready()
			oRun.Type("ho")
			Assert.Empty(oRun.Rows())
			ProgramRun.Press(oRun.Window.btnInfo)
			Assert.Equal("Invalid dictionary...", oRun.Answer())
		End Using
	End Sub

	''' <summary>
	''' A file named without a hyphen is refused, and its path is not written to Dictionaries.txt.
	''' </summary>
	<Fact>
	Public Sub ANameWithoutHyphenIsRefused()
		WriteDictionary("English-German.dat", EnglishGerman)
		Dim sPath As String = WriteDictionary("Spanish.dat", {"casa" & vbTab & "house"}, Elsewhere)
		Using oRun As New ProgramRun()
			ProgramRun.Press(oRun.Window.btnOpenFileDialog)
			oRun.ChooseFile(sPath)
			Assert.Equal("Invalid dictionary...", oRun.Answer())
			Assert.False(File.Exists(Path.Combine(Folder, "Dictionaries.txt")))
		End Using
	End Sub

	''' <summary>
	''' Opening the same file twice adds its path once. The text file holds one path, and the box
	''' holds two entries: the dictionary beside the program and this one.
	''' </summary>
	<Fact>
	Public Sub APathIsAddedToDictionariesTxtOnce()
		WriteDictionary("English-German.dat", EnglishGerman)
		Dim sPath As String = WriteDictionary("Spanish-English.dat", {"casa" & vbTab & "house"}, Elsewhere)
		Using oRun As New ProgramRun()
			For iTime As Integer = 1 To 2
				ProgramRun.Press(oRun.Window.btnOpenFileDialog)
				oRun.ChooseFile(sPath)
			Next
			Assert.Equal(sPath, File.ReadAllText(Path.Combine(Folder, "Dictionaries.txt")))
			Assert.Equal(2, oRun.UI(Function() oRun.Window.cboDictionaries.Items.Count))
		End Using
	End Sub

End Class

Public Class LicenceRules
	Inherits ProgramTest

	''' <summary>
	''' A 7-letter key is refused like the 13-letter key of the registration job, and the licence
	''' setting stays empty.
	''' </summary>
	<Fact>
	Public Sub AWrongShortKeyIsRefused()
		WriteDictionary("English-German.dat", EnglishGerman)
		Using oRun As New ProgramRun()
			ProgramRun.Press(oRun.Window.mnuLicence)
			Dim oLicence As frmLicence = ProgramRun.Dialog(Of frmLicence)()
			oRun.UI(Sub() oLicence.txtLicence.Text = "ABCDEFG")
			ProgramRun.Press(oLicence.btnActivateLicence)
			Assert.Equal("Invalid registration key!", oRun.Answer())
			oRun.Dismiss(oLicence)
			Assert.Equal("", Setting("Licence"))
		End Using
	End Sub

	''' <summary>
	''' A Licence.txt found at start is read and deleted. Its key is stored in upper case without
	''' the carriage return, and because it is wrong, entry 0 still reads &lt;demo&gt;.
	''' </summary>
	<Fact>
	Public Sub LicenceTxtIsReadOnceIntoTheSettingsAndDeleted()
		WriteDictionary("English-German.dat", EnglishGerman)
		File.WriteAllText(Path.Combine(Folder, "Licence.txt"), "wrongkey" & vbCr)
		Using oRun As New ProgramRun()
			Assert.False(File.Exists(Path.Combine(Folder, "Licence.txt")))
			Assert.Equal("WRONGKEY", Setting("Licence"))
			Assert.Equal("apple: <demo>", oRun.Rows()(0))
		End Using
	End Sub

End Class
