Imports System.IO

''' <summary>
''' The handlers' error reporting: both read the current Err that an On Error handler caught.
''' </summary>
Module ErrorReporting

    Public Sub ReportError()
        MsgBox(Err.Description, MsgBoxStyle.Critical)
    End Sub

    ''' <summary>Appends one line (time, where, number, description) to the log beside the
    ''' template database.</summary>
    Public Sub LogError(ByVal strWhere As String)
        File.AppendAllText(strAddInPath & "ErrorLog.txt", Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & strWhere & vbTab & Err.Number & vbTab & Err.Description & vbCrLf)
    End Sub
End Module
