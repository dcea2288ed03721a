Option Compare Text

Imports System.IO
Imports System.Data
Imports System.Windows.Forms
Imports System.Reflection

Public Module Tools

	' Registry Path
	Private Const gsRegKey_Path As String = "\Software\calviRen\Dictionary\"


	Public Function bOpenNetCfIsInstalled() As Boolean
		Try
			' Any exception raised while touching the library is taken to mean it is not
			' available.
			OpenNETCF.EnvironmentEx.OSVersion.ToString()
			Return True
		Catch ex As Exception
			Return False
		End Try
	End Function


#Region " File Access "

	Public Sub mWriteLine(ByRef fs As FileStream, _
						ByVal sString As String, _
						Optional ByVal bLineFeed As Boolean = True)
		Dim lLop As Integer

		' Write string
		For lLop = 1 To sString.Length
			' Writes one byte per character, so sReadLine can rebuild the text with Chr.
			fs.WriteByte(Asc(Mid(sString, lLop, 1)))
		Next

		' Write line feed
		If bLineFeed Then mWriteLine(fs, vbCrLf, False)

	End Sub

	Public Function sReadLine(ByRef fs As FileStream) As String
		Dim lChar As Integer

		Try
			lChar = fs.ReadByte
			' Bytes are collected up to the CR, so a line that starts with CR returns Nothing
			' rather than an empty string.
			Do While lChar <> 13
				sReadLine = sReadLine & Chr(lChar)
				lChar = fs.ReadByte
			Loop
			' Skips the byte after the CR, which is the LF that mWriteLine writes.
			lChar = fs.ReadByte
		Catch ex As Exception

		End Try

	End Function

	Public Function bExistsFile(ByVal sFileName As String) As Boolean
		Try
			' Any failure to open the file for reading yields False, not only a missing file.
			Dim fs As FileStream = File.Open(sFileName, FileMode.Open, FileAccess.Read)
			fs.Close()
			Return True
		Catch
			Return False
		End Try
	End Function

#End Region

#Region " Encryption "

	Public Function sGetSimpleText(ByVal sText As String) As String
		Dim lLop As Integer

		For lLop = 1 To Len(sText)
			' Keeps only the letters A to Z after uppercasing, so "a-b 1c" gives "ABC" and
			' accented letters are dropped.
			If Asc(UCase(Mid(sText, lLop, 1))) >= 65 And Asc(UCase(Mid(sText, lLop, 1))) <= 90 Then
				sGetSimpleText = sGetSimpleText & UCase(Mid(sText, lLop, 1))
			End If
		Next
	End Function

	Public Function sEncrypt(ByVal sText As String, ByVal sKey As String) As String
		Dim lLop1 As Integer
		Dim lLop2 As Integer
		Dim lLop3 As Integer

		If sKey = "" Or sText = "" Then Return ""

		sText = sGetSimpleText(sText)
		sKey = sGetSimpleText(sKey)
		' A key made only of non-letters is empty after filtering, so it is checked again here.
		If sKey = "" Then Return ""

		' Doubling the key until it is at least as long as the text gives each text letter its own
		' key letter.
		Do While Len(sKey) < Len(sText)
			sKey = sKey & sKey
		Loop

		For lLop3 = 1 To Len(sText)
			lLop1 = Asc(Mid(sText, lLop3, 1)) - 65
			lLop2 = Asc(Mid(sKey, lLop3, 1)) - 65
			' Shifts each letter by its key letter with wraparound, so text "HZ" with key "B"
			' gives "IA".
			lLop1 = (lLop1 + lLop2) Mod 26
			sEncrypt = sEncrypt & Chr(lLop1 + 65)
		Next

	End Function

	Public Function sDecrypt(ByVal sText As String, ByVal sKey As String) As String
		Dim lLop1 As Integer
		Dim lLop2 As Integer
		Dim lLop3 As Integer

		If sKey = "" Or sText = "" Then Return ""

		sText = sGetSimpleText(sText)
		sKey = sGetSimpleText(sKey)
		If sKey = "" Then Return ""

		Do While Len(sKey) < Len(sText)
			sKey = sKey & sKey
		Loop

		For lLop3 = 1 To Len(sText)
			lLop1 = Asc(Mid(sText, lLop3, 1)) - 65
			lLop2 = Asc(Mid(sKey, lLop3, 1)) - 65
			' Adding 26 keeps the value non-negative before Mod, so "A" with key "B" gives (0 - 1
			' + 26) Mod 26 = 25, which is "Z".
			lLop1 = (lLop1 - lLop2 + 26) Mod 26
			sDecrypt = sDecrypt & Chr(lLop1 + 65)
		Next

	End Function

#End Region

#Region " Conversions "

	''' <summary>
	''' Gets the directory of the running application, ending with a backslash.
	''' </summary>
	Public Function sGetAppPath() As String
		sGetAppPath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName) & "\"
	End Function

	Public Function sConvertUmlaute(ByVal sText As String) As String

		' Binary comparison makes the search case-sensitive despite Option Compare Text, so only
		' lowercase umlauts are replaced.
		If InStr(sText, "ä", CompareMethod.Binary) > 0 Then sText = sText.Replace("ä", "ae")
		If InStr(sText, "ö", CompareMethod.Binary) > 0 Then sText = sText.Replace("ö", "oe")
		If InStr(sText, "ü", CompareMethod.Binary) > 0 Then sText = sText.Replace("ü", "ue")
		If InStr(sText, "ß", CompareMethod.Binary) > 0 Then sText = sText.Replace("ß", "ss")

		Return sText

	End Function

#End Region

#Region " Registry "

	Public Function sGetRegistryValue(ByVal sKey As String, _
									ByVal sDefaultValueIfEmpty As String) As String
		Try
			sGetRegistryValue = OpenNETCF.Win32.Registry.LocalMachine.GetValue(gsRegKey_Path & sKey)
			' If the value is missing, or if reading it throws, the default is written to the
			' registry and returned.
			If sGetRegistryValue Is Nothing Then
				bCreateRegistryKey(sKey, sDefaultValueIfEmpty)
				sGetRegistryValue = sDefaultValueIfEmpty
			End If
		Catch ex As Exception
			bCreateRegistryKey(sKey, sDefaultValueIfEmpty)
			sGetRegistryValue = sDefaultValueIfEmpty
		End Try
	End Function

	Public Function bSetRegistryValue(ByVal sKey As String, ByVal sValue As String) As Boolean
		Try
			OpenNETCF.Win32.Registry.LocalMachine.SetValue(gsRegKey_Path & sKey, sValue)
		Catch ex As Exception
			' If setting the value fails, the key is created and the value is written there
			' instead.
			bCreateRegistryKey(sKey, sValue)
		End Try
	End Function

	Public Function bCreateRegistryKey(ByVal sKey As String, ByVal sValue As String) As Boolean
		' The subkey is created before the value is set under the same path.
		OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey(gsRegKey_Path & sKey)
		OpenNETCF.Win32.Registry.LocalMachine.SetValue(gsRegKey_Path & sKey, sValue)
	End Function

#End Region

End Module
