Imports System.IO
Imports AETAnnualSurvey
Imports Xunit

' The registry is read by the stand-in in stubs/advapi32.c from the file named by REGISTRY_FILE.
Public Class SysInfoTests
    Private Const HKEY_LOCAL_MACHINE As Integer = &H80000002
    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own random temporary folder
    ''' for registry and marker files.
    ''' </summary>
    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath, Path.GetRandomFileName)).FullName

    ''' <summary>
    ''' Each line holds a key path, a value name and its data, joined by "|". The environment
    ''' variable is process-wide, so the latest call decides what every later registry read sees.
    ''' </summary>
    Private Sub UseRegistry(ParamArray lines() As String)
        Dim registry = Path.Combine(folder, "registry.txt")
        File.WriteAllLines(registry, lines)
        Environment.SetEnvironmentVariable("REGISTRY_FILE", registry)
    End Sub

    ' Writes a script that leaves a marker file when it runs; returns the marker's path.
    Private Function WriteProgram(name As String) As String
        Dim marker = Path.Combine(folder, name & ".ran")
        ' The single quotes keep any spaces in the temporary path intact for /bin/sh.
        File.WriteAllText(Path.Combine(folder, name), "#!/bin/sh" & vbLf & "touch '" & marker & "'" & vbLf)
        ' Waiting here makes sure the script is executable before a test starts it.
        Process.Start("chmod", "+x '" & Path.Combine(folder, name) & "'").WaitForExit()
        Return marker
    End Function

    Private Sub AssertRan(marker As String)
        Dim waited = Stopwatch.StartNew
        ' Polls every 100 ms for about 10 seconds, since the started program may finish only after
        ' the click or call has returned.
        Do Until File.Exists(marker) OrElse waited.Elapsed.TotalSeconds > 10
            Threading.Thread.Sleep(100)
        Loop
        Assert.True(File.Exists(marker))
    End Sub

    <Fact>
    Public Sub SystemInfoButtonRunsTheProgramThatPathNames()
        Dim marker = WriteProgram("sysinfo.sh")
        UseRegistry("SOFTWARE\Microsoft\Shared Tools\MSINFO|PATH|" & Path.Combine(folder, "sysinfo.sh"))
        Using form As New frmAbout
            form.Show()
            CType(form.Controls("cmdSysInfo"), Windows.Forms.Button).PerformClick()
        End Using
        AssertRan(marker)
    End Sub

    <Fact>
    Public Sub StartSysInfoRunsMsinfo32FromSharedToolsLocation()
        Dim marker = WriteProgram("MSINFO32.EXE")
        ' Only the folder is given here, so StartSysInfo must add MSINFO32.EXE to it itself.
        UseRegistry("SOFTWARE\Microsoft\Shared Tools Location|MSINFO|" & folder)
        Call New frmAbout().StartSysInfo()
        AssertRan(marker)
    End Sub

    <Fact>
    Public Sub GetKeyValueReadsStringsAndDwordsAndFailsOnAMissingKey()
        ' "dword:" marks hexadecimal data: 00000105 is 1×256 + 0×16 + 5 = 261, which comes back as
        ' decimal text.
        UseRegistry("SOFTWARE\Test|Text|C:\X", "SOFTWARE\Test|Number|dword:00000105")
        Dim form As New frmAbout
        Dim value = ""
        ' The key path and value name differ in case from the stored ones, so the lookup must
        ' ignore case.
        Assert.True(form.GetKeyValue(HKEY_LOCAL_MACHINE, "software\test", "TEXT", value))
        Assert.Equal("C:\X", value)
        value = ""
        Assert.True(form.GetKeyValue(HKEY_LOCAL_MACHINE, "SOFTWARE\Test", "Number", value))
        Assert.Equal("261", value)
        value = "unchanged"
        ' A missing key makes GetKeyValue return False and empty the value it was given.
        Assert.False(form.GetKeyValue(HKEY_LOCAL_MACHINE, "SOFTWARE\Missing", "Text", value))
        Assert.Equal("", value)
    End Sub
End Class
