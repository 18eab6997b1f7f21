' Stand-in for ITSLibrary, the clearinghouse library that no registry serves: password encryption
' bound to this machine, through the framework's data protection.

Imports System.Security.Cryptography
Imports System.Text

Public Module Encrypt

    Public Function MachineSpecificEncrypt(text As String) As String
        Return Convert.ToBase64String(ProtectedData.Protect(Encoding.UTF8.GetBytes(text), Nothing, DataProtectionScope.LocalMachine))
    End Function

    ''' <summary>
    ''' Throws on text that was not encrypted on this machine.
    ''' </summary>
    Public Function MachineSpecificDecrypt(text As String) As String
        Return Encoding.UTF8.GetString(ProtectedData.Unprotect(Convert.FromBase64String(text), Nothing, DataProtectionScope.LocalMachine))
    End Function

End Module
