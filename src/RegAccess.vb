Imports System.Windows.Forms
Imports System
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Win32

''' <summary>
''' Every value is read and written as a string under HKEY_CURRENT_USER, with the given key path
''' relative to it.
''' </summary>
Module RegAccess 'This is where we can access data from the registry

    Public Function GetKeyValue(ByVal KeyName As String, ByVal SubKeyEntry As String) As String
    'Returns a value based on the registry entry
    'Inputs: KeyName For the Registry Entry being checked
    'Inputs: SubKeyEntry For the value being checked in that Key
    'Returns: A string value Of the data stored in the registry

        Dim regkey As Microsoft.Win32.RegistryKey

        ' CreateSubKey opens the key or creates it, so even a read leaves an empty key behind when
        ' none existed.
        Try

            'Get the requested Key
            regkey = Registry.CurrentUser.CreateSubKey(KeyName)

            'Return the requested key Data
            Return regkey.GetValue(SubKeyEntry).ToString
            
        Catch ex As Exception
            ' A missing value or any other failure gives an empty string, so callers cannot tell
            ' an unset entry from one set to empty.
            Return ""
        Finally
            If regkey IsNot Nothing Then regkey.Close()
        End Try

    End Function

 

    Public Function SetKeyValue(ByVal KeyName As String, ByVal SubKeyEntry As String, ByVal SubKeyValue As String) As Boolean
    'Returns boolean value based on if the key value could be set And created in the registry
    'Inputs: KeyName For the Registry Entry being set And returned
    'Inputs: SubKeyEntry For the value being set And returned
    'Inputs: SubKeyValue For the Value being used to set the registry
    'Returns When Set
    'True IF key set
    'False IF Not set

        Dim regkey As Microsoft.Win32.RegistryKey

        Try

            'Gets the Registry Branch for the user requested Key
            regkey = Registry.CurrentUser.CreateSubKey(KeyName)

            'Try to set the Key Value
            regkey.SetValue(SubKeyEntry, SubKeyValue)

            Return True
        Catch ex As Exception
            ' Any failure, such as denied access, is reported only as False.
            Return False
        Finally
            If regkey IsNot Nothing Then regkey.Close()
        End Try

    End Function
End Module
