' Stand-in for ITSLibrary, the clearinghouse library that no registry serves: the shared fields that
' a caller sets before ITSSubmitter.Submitter.Submit and reads afterwards.

Imports ITSLibrary.Enum

Public Class SubmitOptions

    Public Shared UserId As String = ""
    Public Shared Password As String = ""
    Public Shared ServerUrl As String = ""
    Public Shared OrganizationId As String = ""
    Public Shared SubmitTo As SubmitTo = [Enum].SubmitTo.ChangeHealthcare
    Public Shared StartMode As ApiMode = ApiMode.Validate
    Public Shared ReceiveType As ReceiveType = [Enum].ReceiveType.ALL
    Public Shared MessageType As String = ""
    Public Shared ClaimFile As String = ""
    Public Shared ReceiveFile As String = ""
    Public Shared RemittanceFilesFolder As String = ""
    Public Shared ReceivedFilesFolder As String = ""
    Public Shared UseTestServer As Boolean = False
    Public Shared DebugMode As Boolean = False

    ' The answer of the last Submit: "N/A" as the caller left it means success.
    Public Shared ErrorCode As String = ""
    Public Shared RespMessage As String = ""
    Public Shared DXCFileID As String = ""

    ''' <summary>
    ''' Puts the request fields back to their defaults after a Submit, so that a field that one
    ''' request set does not reach the next; the answer fields keep what the call left there.
    ''' </summary>
    Friend Shared Sub ResetRequest()
        UserId = ""
        Password = ""
        ServerUrl = ""
        OrganizationId = ""
        SubmitTo = [Enum].SubmitTo.ChangeHealthcare
        StartMode = ApiMode.Validate
        ReceiveType = [Enum].ReceiveType.ALL
        MessageType = ""
        ClaimFile = ""
        ReceiveFile = ""
        RemittanceFilesFolder = ""
        ReceivedFilesFolder = ""
        UseTestServer = False
        DebugMode = False
    End Sub

End Class
