' Stand-in for the parts of the OpenNETCF Smart Device Framework (a library for the .NET Compact
' Framework, not served by any registry) that the program calls. On the desktop each hands on to
' the framework's own class: the owner name is the user's name, the registry is Mono's registry,
' the clipboard and the sounds are those of Windows Forms.

Namespace OpenNETCF

	Public Class EnvironmentEx

		''' <summary>The device's owner name; here the name of the user running the program.</summary>
		Public Shared ReadOnly Property UserName() As String
			Get
				Return Environment.UserName
			End Get
		End Property

		Public Shared ReadOnly Property OSVersion() As OperatingSystem
			Get
				Return Environment.OSVersion
			End Get
		End Property

	End Class

End Namespace

Namespace OpenNETCF.Win32

	Public Class Registry
		Public Shared ReadOnly LocalMachine As New RegistryKey(Microsoft.Win32.Registry.LocalMachine)
	End Class

	''' <summary>
	''' Takes full paths such as "\Software\Maker\Program\Name": the part before the last "\" is the
	''' key, the last part the value's name. Mono's registry refuses a key that starts with "\".
	''' </summary>
	Public Class RegistryKey
		Private ReadOnly goRoot As Microsoft.Win32.RegistryKey

		Friend Sub New(ByVal oRoot As Microsoft.Win32.RegistryKey)
			goRoot = oRoot
		End Sub

		Private Shared Function sKeyOf(ByVal sPath As String) As String
			Return Left(sPath, InStrRev(sPath, "\")).Trim("\"c)
		End Function

		''' <summary>Returns Nothing for a key or value that was never set.</summary>
		Public Function GetValue(ByVal sPath As String) As Object
			Using oKey As Microsoft.Win32.RegistryKey = goRoot.OpenSubKey(sKeyOf(sPath))
				If oKey Is Nothing Then Return Nothing
				Return oKey.GetValue(Mid(sPath, InStrRev(sPath, "\") + 1))
			End Using
		End Function

		Public Sub SetValue(ByVal sPath As String, ByVal oValue As Object)
			Using oKey As Microsoft.Win32.RegistryKey = goRoot.CreateSubKey(sKeyOf(sPath))
				oKey.SetValue(Mid(sPath, InStrRev(sPath, "\") + 1), oValue)
			End Using
		End Sub

		Public Sub CreateSubKey(ByVal sPath As String)
			goRoot.CreateSubKey(sKeyOf(sPath)).Close()
		End Sub
	End Class

End Namespace

Namespace OpenNETCF.Windows.Forms

	Public Class Clipboard

		Public Shared Function GetClipboardText() As String
			Return System.Windows.Forms.Clipboard.GetText()
		End Function

		''' <summary>An empty text empties the clipboard.</summary>
		Public Shared Sub SetClipboardText(ByVal sText As String)
			If sText = "" Then
				System.Windows.Forms.Clipboard.Clear()
			Else
				System.Windows.Forms.Clipboard.SetText(sText)
			End If
		End Sub

	End Class

	Public Class SystemSounds
		Public Shared ReadOnly Exclamation As System.Media.SystemSound = System.Media.SystemSounds.Exclamation
	End Class

End Namespace
