Public Class ToolsTests

	<Fact>
	Public Sub ConvertUmlauteFoldsUmlautsAndSharpS()
		Assert.Equal("aeoeuess", Tools.sConvertUmlaute("äöüß"))
	End Sub

End Class
