Imports System.Windows.Forms
Imports AETAnnualSurvey
Imports Xunit

''' <summary>
''' Checks what frmAbout shows against values worked out again from its own assembly, so the test
''' holds whatever version or build time that assembly carries.
''' </summary>
Public Class AboutTests
    <Fact>
    Public Sub ShowsYearVersionAndReleaseDateAndOKCloses()
        Dim program = GetType(frmAbout).Assembly
        Dim form As New frmAbout
        form.Show()
        Assert.Equal("Annual Survey Tool " & Today.Year, form.Controls("lblNameYear").Text)
        Assert.Equal("Version: " & program.GetName.Version.ToString, form.Controls("lblVersion").Text)
        ' The release date expected is the assembly file's last write time as a long date.
        Assert.Equal("Release Date: " & IO.File.GetLastWriteTime(program.Location).ToLongDateString, form.Controls("lblBuildDate").Text)
        CType(form.Controls("cmdOK"), Button).PerformClick()
        ' Clicking OK must close and dispose the form.
        Assert.True(form.IsDisposed)
    End Sub
End Class
