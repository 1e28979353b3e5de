Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Reflection
Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic

Public Class frmAbout
	Inherits System.Windows.Forms.Form
	' --------------------------------------------------------------------------- '
	' Purpose: This form holds About Form information and starts the system
	'          information utility
	'
	'Declaration Section
	Private Const READ_CONTROL As Integer = &H20000
	Private Const KEY_QUERY_VALUE As Short = &H1
	Private Const KEY_SET_VALUE As Short = &H2
	Private Const KEY_CREATE_SUB_KEY As Short = &H4
	Private Const KEY_ENUMERATE_SUB_KEYS As Short = &H8
	Private Const KEY_NOTIFY As Short = &H10
	Private Const KEY_CREATE_LINK As Short = &H20
	Private Const KEY_ALL_ACCESS As Integer = &H2003F
	
	''' <summary>
	''' The ANSI entry points are declared so that one character maps to one byte, which keeps the
	''' byte count usable as a character position.
	''' </summary>
	Private Declare Function RegOpenKeyEx Lib "advapi32" Alias "RegOpenKeyExA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByRef phkResult As Integer) As Integer
	Private Const HKEY_LOCAL_MACHINE As Integer = &H80000002
	Private Const ERROR_SUCCESS As Short = 0
	Private Const REG_SZ As Short = 1
	Private Const REG_DWORD As Short = 4
	Private Const gREGKEYSYSINFOLOC As String = "SOFTWARE\Microsoft\Shared Tools Location"
	Private Const gREGVALSYSINFOLOC As String = "MSINFO"
	Private Const gREGKEYSYSINFO As String = "SOFTWARE\Microsoft\Shared Tools\MSINFO"
	Private Const gREGVALSYSINFO As String = "PATH"
	Private Declare Function RegQueryValueEx Lib "advapi32" Alias "RegQueryValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByVal lpData As String, ByRef lpcbData As Integer) As Integer
	Private Declare Function RegCloseKey Lib "advapi32" (ByVal hKey As Integer) As Integer
	
	
	Private Sub frmAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Left = CInt((System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - Width) / 2)
		Top = CInt((System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - Height) / 2)
		
		lblDisclaimer.Text = "This product is supplied free of charge by the Contoso Learning Agency. It is supplied 'as is' without any warranty of any kind,  express or implied. The CLA does not warrant that the operations of the product will be uninterrupted or error free,  nor do they assume any responsibility or liability whatsoever for any damages suffered as a result of the use of, or inability to use, the product."
		lblNameYear.Text = Application.ProductName
		lblNameYear.BackColor = System.Drawing.Color.White
		lblVersion.BackColor = System.Drawing.Color.White
		lblBuildDate.BackColor = System.Drawing.Color.White
		lblVersion.Text = String.Format("{0}: {1}", "Version", versionNumber)
		' This replaces the product name set earlier.
		lblNameYear.Text = String.Format("Annual Survey Tool {0}", gYear)
		' The release date is the last write time of the executing assembly's file, so copying or
		' rebuilding the file changes it.
		lblBuildDate.Text = String.Format("Release Date: {0}", (New System.IO.FileInfo(Reflection.Assembly.GetExecutingAssembly.Location)).LastWriteTime.ToLongDateString)
	End Sub
	
	Private Sub cmdSysInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSysInfo.Click
		StartSysInfo()
	End Sub
	
	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
		Me.Close()
	End Sub
	
	Public Sub StartSysInfo()
		On Error GoTo ErrHandler
		Dim SysInfoPath As String = ""
		
		'Try To Get System Info Program Path\Name From Registry...
		If GetKeyValue(HKEY_LOCAL_MACHINE, gREGKEYSYSINFO, gREGVALSYSINFO, SysInfoPath) Then
			'Try To Get System Info Program Path Only From Registry...
		ElseIf GetKeyValue(HKEY_LOCAL_MACHINE, gREGKEYSYSINFOLOC, gREGVALSYSINFOLOC, SysInfoPath) Then 
			'Validate Existance Of Known 32 Bit File Version
			If Dir(SysInfoPath & "\MSINFO32.EXE", FileAttribute.Normal) <> "" Then
				' This key holds only the directory, so the executable name is appended before
				' launching.
				SysInfoPath = SysInfoPath & "\MSINFO32.EXE"
				
				'Error - File Can Not Be Found...
			Else 
				GoTo ErrHandler
			End If
			'Error - Registry Entry Can Not Be Found...
		Else 
			GoTo ErrHandler
		End If
		
		Call Shell(SysInfoPath, AppWinStyle.NormalFocus)
		
Exit Sub
		'Error - System Info Is Not On This System...
ErrHandler: 
		UserMessage("System Information Is Unavailable At This Time")
	End Sub
	
	''' <summary>
	''' KeyVal is the output. It is cleared only on failure, so callers should pass an empty string.
	''' The result is True whenever both open and query succeed, even for value types other than
	''' REG_SZ and REG_DWORD, which leave KeyVal untouched.
	''' </summary>
	Public Function GetKeyValue(ByRef KeyRoot As Integer, ByRef KeyName As String, ByRef SubKeyRef As String, ByRef KeyVal As String) As Boolean
		Dim i As Integer
		Dim rc As Integer
		Dim hKey As Integer
		Dim KeyValType As Integer
		Dim tmpVal As String
		Dim KeyValSize As Integer
		'------------------------------------------------------------
		'Retrieves Registry Key Values...
		'------------------------------------------------------------
		rc = RegOpenKeyEx(KeyRoot, KeyName, 0, KEY_QUERY_VALUE, hKey) ' Open Registry Key
		
		If rc <> ERROR_SUCCESS Then GoTo GetKeyError ' Handle Error...
		
		' The buffer is pre-filled to 1024 characters because the ANSI call writes into this
		' string in place. KeyValSize passes in the capacity and comes back holding the byte count
		' actually written.
		tmpVal = New String(Chr(0), 1024) ' Allocate Variable Space
		KeyValSize = 1024 ' Mark Variable Size
		
		rc = RegQueryValueEx(hKey, SubKeyRef, 0, KeyValType, tmpVal, KeyValSize) ' Retrieve Registry Key Value...
		
		If rc <> ERROR_SUCCESS Then GoTo GetKeyError ' Handle Errors
		
		' Mid is 1-based, so position KeyValSize is the last returned byte. For a REG_SZ value
		' "C:\X" the size returns as 5 with a null at 5, and Left keeps 4 characters.
		If Asc(Mid(tmpVal, KeyValSize, 1)) = 0 Then ' Win95 Adds Null Terminated String...
			tmpVal = VB.Left(tmpVal, KeyValSize - 1) ' Null Found, Extract From String
		Else ' WinNT Does NOT Null Terminate String...
			tmpVal = VB.Left(tmpVal, KeyValSize) ' Null Not Found, Extract String Only
		End If
		'------------------------------------------------------------
		' Determine Key Value Type For Conversion...
		'------------------------------------------------------------
		Select Case KeyValType ' Search Data Types...
			
			Case REG_SZ ' String Registry Key Data Type
				KeyVal = tmpVal ' Copy String Value
			Case REG_DWORD ' Double Word Registry Key Data Type
				' DWORD data is stored low byte first, so the characters are walked from last to
				' first to build the hex digits high byte first, two for each byte. tmpVal was already
				' trimmed to the returned size, so only data bytes are read.
				For i = Len(tmpVal) To 1 Step -1 ' Convert Each Bit
					KeyVal = KeyVal & VB.Right("0" & Hex(Asc(Mid(tmpVal, i, 1))), 2) ' Build Value Char. By Char.
				Next 
				KeyVal = VB6.Format("&h" & KeyVal, "")
		End Select
		
		GetKeyValue = True ' Return Success
		rc = RegCloseKey(hKey) ' Close Registry Key
		Exit Function ' Exit
		
GetKeyError:  ' Cleanup After An Error Has Occured...
		KeyVal = "" ' Set Return Val To Empty String
		GetKeyValue = False ' Return Failure
		rc = RegCloseKey(hKey) ' Close Registry Key
	End Function
End Class
