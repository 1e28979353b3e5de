Module modMain
	' What frmAbout reads of the rest of the program.
	Public gYear As Integer = Today.Year
	Public versionNumber As String = Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString
	
	Public Sub Main()
		Application.Run(New frmAbout)
	End Sub
	
	Public Sub UserMessage(ByVal text As String)
		MsgBox(text)
	End Sub
End Module
