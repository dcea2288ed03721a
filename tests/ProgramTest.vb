Imports System.IO
Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test starts as on a first start, with no settings stored and only its own files beside the
''' program, and leaves the settings and files as it found them.
''' </summary>
Public MustInherit Class ProgramTest
	Implements IDisposable

	''' <summary>
	''' These are the only settings that each test saves, clears and restores.
	''' </summary>
	Private Const gsKeyPath As String = "Software\calviRen\Dictionary"
	Private Shared ReadOnly gsValues() As String = {"LastDirection", "LastDictionary", "InvertButton", "Licence"}
	''' <summary>
	''' These hold the values found before the test, with Nothing for a value that was not set, and
	''' the file contents found before the test, keyed by full path.
	''' </summary>
	Private ReadOnly gcolSaved As New Dictionary(Of String, Object)
	Private ReadOnly gcolFiles As New Dictionary(Of String, Byte())
	''' <summary>
	''' The program's folder is the folder of its assembly. Dictionaries and the two text files
	''' there belong to the program.
	''' </summary>
	Protected ReadOnly Folder As String = Path.GetDirectoryName(GetType(frmDictionary).Assembly.Location)
	''' <summary>
	''' This folder is created for each test and deleted with its contents afterwards.
	''' </summary>
	Protected ReadOnly Elsewhere As String = Path.Combine(Path.GetTempPath(), "calviRenTests")

	''' <summary>Sixteen entries; unregistered, entries 0, 2, 4 ... read "&lt;demo&gt;".</summary>
	Protected Shared ReadOnly EnglishGerman() As String = {"apple" & vbTab & "Apfel", "bird" & vbTab & "Vogel",
		"cat" & vbTab & "Katze", "dog" & vbTab & "Hund", "girl" & vbTab & "Mädchen", "hand" & vbTab & "Hand",
		"home" & vbTab & "Heim|Zuhause", "horse" & vbTab & "Pferd", "house" & vbTab & "Haus|Heim",
		"milk" & vbTab & "Milch", "moon" & vbTab & "Mond", "street" & vbTab & "Straße|Gasse",
		"sun" & vbTab & "Sonne", "train" & vbTab & "Zug", "tree" & vbTab & "Baum", "water" & vbTab & "Wasser"}

	''' <summary>
	''' Settings and files are saved first and then cleared, so each test starts with no settings
	''' and no program files, as on a first start.
	''' </summary>
	Protected Sub New()
		For Each sValue As String In gsValues
			gcolSaved(sValue) = Setting(sValue)
		Next
		ClearSettings()
		For Each sFile As String In Directory.GetFiles(Folder).Where(AddressOf IsProgramFile)
			gcolFiles(sFile) = File.ReadAllBytes(sFile)
			File.Delete(sFile)
		Next
		Directory.CreateDirectory(Elsewhere)
	End Sub

	''' <summary>
	''' Any .dat file counts, plus the two text files that the program reads.
	''' </summary>
	Private Shared Function IsProgramFile(ByVal sFile As String) As Boolean
		Return sFile.EndsWith(".dat") OrElse {"Dictionaries.txt", "Licence.txt"}.Contains(Path.GetFileName(sFile))
	End Function

	Private Shared Sub ClearSettings()
		Using oKey As RegistryKey = Registry.LocalMachine.CreateSubKey(gsKeyPath)
			For Each sValue As String In gsValues
				' With False, DeleteValue does not throw for a value that is missing.
				oKey.DeleteValue(sValue, False)
			Next
		End Using
	End Sub

	Protected Shared Function Setting(ByVal sValue As String) As Object
		' This returns Nothing when either the key or the value is missing.
		Return Registry.LocalMachine.OpenSubKey(gsKeyPath)?.GetValue(sValue)
	End Function

	Protected Shared Sub SetSetting(ByVal sValue As String, ByVal oData As Object)
		Using oKey As RegistryKey = Registry.LocalMachine.CreateSubKey(gsKeyPath)
			oKey.SetValue(sValue, oData)
		End Using
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		' Clearing first removes any value the test created that did not exist before. Only values
		' that existed are written back.
		ClearSettings()
		Using oKey As RegistryKey = Registry.LocalMachine.CreateSubKey(gsKeyPath)
			For Each oSaved In gcolSaved.Where(Function(s) s.Value IsNot Nothing)
				oKey.SetValue(oSaved.Key, oSaved.Value)
			Next
		End Using
		' The test's own files are deleted before the saved ones are restored, so a file the test
		' added does not stay.
		For Each sFile As String In Directory.GetFiles(Folder).Where(AddressOf IsProgramFile)
			File.Delete(sFile)
		Next
		For Each oFile In gcolFiles
			File.WriteAllBytes(oFile.Key, oFile.Value)
		Next
		Directory.Delete(Elsewhere, True)
	End Sub

	''' <summary>
	''' Writes a dictionary as the README describes it: the lines "left&lt;TAB&gt;right1|right2", the
	''' index of language 0 (3-byte line offsets), that of language 1 (line offset and the word's
	''' position), each sorted by lower-case word with umlauts folded, then the two indexes' offsets.
	''' </summary>
	Protected Function WriteDictionary(ByVal sName As String, ByVal sLines() As String, Optional ByVal sFolder As String = Nothing) As String
		Dim colData As New List(Of Byte)
		Dim iOffsets(sLines.Length - 1) As Integer
		Dim colRight As New List(Of Tuple(Of String, Integer, Integer))
		For iLine As Integer = 0 To sLines.Length - 1
			iOffsets(iLine) = colData.Count
			' Each character becomes one byte, so a character above 255 makes CByte throw.
			' "apple", a tab, "Apfel" and CR LF take 13 bytes, so the second line starts at offset
			' 13.
			colData.AddRange((sLines(iLine) & vbCrLf).Select(Function(c) CByte(AscW(c))))
			' The right side is split at |, and each word keeps its 1-based place in its line.
			Dim sRight() As String = sLines(iLine).Split(vbTab(0))(1).Split("|"c)
			For iPos As Integer = 0 To sRight.Length - 1
				colRight.Add(Tuple.Create(sRight(iPos), iLine, iPos + 1))
			Next
		Next
		Dim iIndex0 As Integer = colData.Count
		' Index 0 holds only line offsets, 3 bytes each, ordered by the folded left word compared
		' ordinally.
		For Each iLine In Enumerable.Range(0, sLines.Length).OrderBy(Function(i) Fold(sLines(i).Split(vbTab(0))(0)), StringComparer.Ordinal)
			AddOffset(colData, iOffsets(iLine))
		Next
		Dim iIndex1 As Integer = colData.Count
		For Each oWord In colRight.OrderBy(Function(w) Fold(w.Item1), StringComparer.Ordinal)
			AddOffset(colData, iOffsets(oWord.Item2))
			colData.Add(CByte(oWord.Item3))
		Next
		' The last 6 bytes give where each index starts, index 0 first.
		AddOffset(colData, iIndex0)
		AddOffset(colData, iIndex1)
		Dim sPath As String = Path.Combine(If(sFolder, Folder), sName)
		File.WriteAllBytes(sPath, colData.ToArray())
		Return sPath
	End Function

	Private Shared Function Fold(ByVal sWord As String) As String
		Return sWord.ToLower().Replace("ä", "ae").Replace("ö", "oe").Replace("ü", "ue").Replace("ß", "ss")
	End Function

	''' <summary>
	''' Offsets are stored big-endian in 3 bytes: 70000 becomes 1, 17, 112. An offset of 16,777,216
	''' or more makes the first CByte throw.
	''' </summary>
	Private Shared Sub AddOffset(ByVal colData As List(Of Byte), ByVal iOffset As Integer)
		colData.AddRange({CByte(iOffset >> 16), CByte((iOffset >> 8) And 255), CByte(iOffset And 255)})
	End Sub

End Class
