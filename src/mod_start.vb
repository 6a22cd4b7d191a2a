' Shared program state, INI file helpers and the startup routine. sGetINI and writeINI wrap the
' kernel32 private-profile calls, and the form instances are created once with the module, so
' every caller shares them. Main then shows two of those forms in turn as modal dialogs.
Option Strict Off
Option Explicit On 
Imports System.Runtime
Imports System.Data.OleDb
Module mod_start
	'常用的
	Public COLOR_ID As Integer
	'ini文件
	'对话框
    Public myfrom As New frmpath
    Public save_yes As Boolean
	Public SAVE_PATH As String
	Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Private Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
	'获取ini文件信息
	Public Function sGetINI(ByVal sinifile As String, ByVal ssection As String, ByVal skey As String, ByVal sDefault As String) As String
		Dim lenght As Integer
		Dim bufstr As String = Space(100)
		
		' Reads into a 100-character buffer, and the return value is the count of characters
		' copied, so Left drops the unused padding: a value of abc returns 3 and gives abc. Longer
		' values are cut to 99 characters.
		lenght = GetPrivateProfileString(ssection, skey, sDefault, bufstr, 100, sinifile)
		sGetINI = Left(bufstr, lenght)
		
	End Function
	
	'写入ini文件
	Public Function writeINI(ByVal sinifile As String, ByVal ssection As String, ByVal skey As String, ByVal svalue As String)
		Dim i As Integer
		Dim myvalue As String
		
		myvalue = svalue
		' Strips every CR and LF before writing, so a multi-line value cannot spill onto extra
		' lines of the INI file.
		For i = 1 To Len(svalue)
			If Mid(svalue, i, 1) = Chr(13) Or Mid(svalue, i, 1) = Chr(10) Then
				myvalue = Replace(myvalue, Mid(svalue, i, 1), "")
			End If
		Next 
		
		i = WritePrivateProfileString(ssection, skey, myvalue, sinifile)
		
		Exit Function
	End Function
    Public myform1 As New frm_main
    Public myform2 As New frmstart
    Public myform3 As New frm_color
    Public myform4 As New Frmabout
    Public myform5 As New Frm_excel
    Public Declare Function WZKEY930 Lib "Sdbci10.dll" (ByVal intA1 As Int32, ByVal intA2 As Int32, ByVal intB As Int32, ByVal lpBuffer As String, ByVal intA3 As Integer) As Integer
    Public TestLock(10) As Integer
    Public Zhuce As Integer
    Public YD_CAD As Boolean
    Sub Main()
        myform1.ShowDialog()
        myform1.Refresh()
        ' Opens only after myform1 closes, because ShowDialog blocks until then.
        myform2.ShowDialog()


    End Sub
End Module
