' Holds shared state for the add-in: login details, form instances reused by the ribbon, and a
' registry-held path.
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports System
Imports Microsoft.Win32

Module Module1
    Public strHostName As String
    Public strUserID As String
    Public strPassword As String
    Public frmLoginInstance As frmLogin
    Public frmSendSMSInstance As frmSendSMS
    ''' <summary>
    ''' GetKeyValue creates the key if absent and returns an empty string when the value is missing
    ''' or reading fails.
    ''' </summary>
    Public strAddInPath As String = GetKeyValue("Software\Microsoft\Office\Excel\AddIns\CyleTecExcel2007AddIn", "BSExcelPlugInPath")
End Module
