Imports System.IO

''' <summary>The rules of Tools.vb that the jobs rest on.</summary>
Public Class ToolsTests
	Inherits ProgramTest

	''' <summary>
	''' Spaces, punctuation and hyphens are dropped from both text and key. The expected text
	''' matches adding each key letter's place from A=0 with wrapping: H 7 + K 10 = R 17, and L 11 +
	''' Y 24 = 35 − 26 = J 9. A key without letters gives an empty result.
	''' </summary>
	<Fact>
	Public Sub EncryptAndDecryptShiftLettersByTheKey()
		Assert.Equal("RIJVS", Tools.sEncrypt("he llo!", "k-e-y"))
		Assert.Equal("HELLO", Tools.sDecrypt("RIJVS", "KEY"))
		Assert.Equal("", Tools.sEncrypt("HELLO", "123"))
	End Sub

	<Fact>
	Public Sub SimpleTextKeepsOnlyLettersInUpperCase()
		Assert.Equal("JANEDOE", Tools.sGetSimpleText("Jane Doe 1!"))
	End Sub

	<Fact>
	Public Sub ConvertUmlauteFoldsUmlautsAndSharpS()
		Assert.Equal("aeoeuess", Tools.sConvertUmlaute("äöüß"))
	End Sub

	''' <summary>
	''' ß is written as the single byte 223. Only the first line ends in CR LF, because False leaves
	''' the end out, and reading gives the first line back without its end.
	''' </summary>
	<Fact>
	Public Sub LinesAreWrittenAndReadInSingleBytes()
		Dim sPath As String = Path.Combine(Elsewhere, "lines.txt")
		Using fs As FileStream = File.Open(sPath, FileMode.Create)
			Tools.mWriteLine(fs, "Straße")
			Tools.mWriteLine(fs, "x;y", False)
		End Using
		Assert.Equal({83, 116, 114, 97, 223, 101, 13, 10, 120, 59, 121}, File.ReadAllBytes(sPath).Select(Function(b) CInt(b)))
		Using fs As FileStream = File.Open(sPath, FileMode.Open)
			Assert.Equal("Straße", Tools.sReadLine(fs))
		End Using
	End Sub

	''' <summary>
	''' Reading a missing value returns its default and also stores it.
	''' </summary>
	<Fact>
	Public Sub RegistryValuesAreStoredWithTheirDefault()
		Assert.Equal("0", Tools.sGetRegistryValue("LastDirection", "0"))
		Assert.Equal("0", Setting("LastDirection"))
		Tools.bSetRegistryValue("LastDirection", "1")
		Assert.Equal("1", Tools.sGetRegistryValue("LastDirection", "0"))
	End Sub

End Class
