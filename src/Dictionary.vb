''' <summary>
''' Builds the licence file path beside the running program and returns a fixed identifier after
''' passing it through the letter-only filter.
''' </summary>
Public Module Dictionary

#Region " Electronic Licence Processing "

	Public Function sGetLicenceFileName() As String
		Return sGetAppPath() & "Licence.txt"
	End Function

#End Region

	Public Function sGetFullVersionID() As String
		Return sGetSimpleText("IXPYAZTMDNFBT")
	End Function

End Module
