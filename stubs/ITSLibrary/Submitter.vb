' Stand-in for ITSLibrary's link to the clearinghouses, which can't be reached from here. The
' clearinghouse is the folder ClearingHouse in the current folder: a subfolder a partner (with
' UseTestServer, its Test subfolder) holding accounts.txt ("user id,password[,ERA]" a line) and a
' folder an account with Inbox (claim files received) and Outbox (files waiting to be downloaded).

Imports System.IO.Compression
Imports System.Text
Imports ITSLibrary.Enum

Namespace ITSSubmitter

    Public Class Submitter

        Private Const strLogFile As String = "PelnomexITSLog.txt"
        Private Const strZipFile As String = "recvfile.zip"
        Private Shared ReadOnly strPartnerFolders() As String = {"ChangeHealthcare", "DentalXChange", "DentalXChangePortal"}

        Private Shared progressSink As Action(Of String)
        Private Shared blnEraApproved As Boolean

        ''' <summary>
        ''' Carries out the request that SubmitOptions describes. ErrorCode and RespMessage are left
        ''' as the caller set them on success, "209" when there is nothing to download, and another
        ''' code on failure; the request fields go back to their defaults afterwards.
        ''' </summary>
        Public Shared Sub Submit(progress As Action(Of String))
            progressSink = progress
            File.WriteAllText(strLogFile, "")
            Try
                Dim strAccountFolder As String = ""
                If Not LogIn(strAccountFolder) Then Return
                Select Case SubmitOptions.StartMode
                    Case ApiMode.Validate
                        Log("Credentials are valid.")
                    Case ApiMode.Send, ApiMode.Both
                        SendClaim(strAccountFolder)
                    Case ApiMode.Receive
                        If SubmitOptions.SubmitTo = SubmitTo.ChangeHealthcare Then
                            ReceiveFromChangeHealthcare(Path.Combine(strAccountFolder, "Outbox"))
                        Else
                            ReceiveFromDentalXChange(Path.Combine(strAccountFolder, "Outbox"))
                        End If
                End Select
            Catch ex As Exception
                Fail("1003", "Server error: " & ex.Message)
            Finally
                SubmitOptions.ResetRequest()
            End Try
        End Sub

        Private Shared Sub Log(strMessage As String)
            File.AppendAllText(strLogFile, Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & strMessage & vbCrLf)
            If progressSink IsNot Nothing Then progressSink(strMessage)
        End Sub

        Private Shared Function Fail(strCode As String, strMessage As String) As Boolean
            SubmitOptions.ErrorCode = strCode
            SubmitOptions.RespMessage = strMessage
            Log(strMessage & " (" & strCode & ")")
            Return False
        End Function

        ''' <summary>
        ''' The password as typed, or as MachineSpecificEncrypt keeps it.
        ''' </summary>
        Private Shared Function PlainPassword(strPassword As String) As String
            Try
                Return MachineSpecificDecrypt(strPassword)
            Catch ex As Exception
                Return strPassword
            End Try
        End Function

        Private Shared Function LogIn(ByRef strAccountFolder As String) As Boolean
            Dim strServer As String = Path.Combine("ClearingHouse", strPartnerFolders(SubmitOptions.SubmitTo))
            If SubmitOptions.UseTestServer Then strServer = Path.Combine(strServer, "Test")
            Log("Connecting to " & strServer & "...")
            If Not File.Exists(Path.Combine(strServer, "accounts.txt")) Then Return Fail("1000", "Unable to connect to the server")

            For Each strLine As String In File.ReadAllLines(Path.Combine(strServer, "accounts.txt"))
                Dim strFields As String() = strLine.Split(","c).Select(Function(s) s.Trim()).ToArray()
                If strFields.Length < 2 OrElse strFields(0) <> SubmitOptions.UserId Then Continue For
                If strFields(1) <> PlainPassword(SubmitOptions.Password) Then Return Fail("1002", "Invalid password")
                blnEraApproved = strFields.Length > 2 AndAlso strFields(2).ToUpper() = "ERA"
                strAccountFolder = Path.Combine(strServer, strFields(0))
                Log("Logged in as " & strFields(0) & ".")
                Return True
            Next
            Return Fail("1001", "Unknown user id")
        End Function

        Private Shared Sub PackFiles(files As IEnumerable(Of String))
            If File.Exists(strZipFile) Then File.Delete(strZipFile)
            Using archive As ZipArchive = ZipFile.Open(strZipFile, ZipArchiveMode.Create)
                For Each strFile As String In files
                    archive.CreateEntryFromFile(strFile, Path.GetFileName(strFile))
                Next
            End Using
        End Sub

        Private Shared Function OutboxFiles(strOutbox As String, ParamArray strTypes() As String) As List(Of String)
            If Not Directory.Exists(strOutbox) Then Return New List(Of String)
            Return Directory.GetFiles(strOutbox).OrderBy(Function(f) f).Where(Function(f) strTypes.Contains(X12Manipulator.TransactionType(f))).ToList()
        End Function

        ''' <summary>
        ''' Takes the claim file into the Inbox and answers with a receipt; DentalXChange and the
        ''' Portal also give the file an id and put a 999 acknowledgment of it into the Outbox.
        ''' </summary>
        Private Shared Sub SendClaim(strAccountFolder As String)
            Dim strClaimName As String = Path.GetFileName(SubmitOptions.ClaimFile)
            Dim segments As List(Of String()) = X12Manipulator.ReadSegments(SubmitOptions.ClaimFile)
            File.Copy(SubmitOptions.ClaimFile, X12Manipulator.UniqueName(Path.Combine(strAccountFolder, "Inbox"), strClaimName))
            Log("Received claim file " & strClaimName & " (message type " & SubmitOptions.MessageType & ").")

            Dim claims = segments.Where(Function(s) s(0) = "CLM")
            Dim receipt As New StringBuilder
            receipt.AppendLine("Receipt for claim file " & strClaimName)
            receipt.AppendLine("Received: " & Now.ToString("yyyy-MM-dd HH:mm:ss"))
            receipt.AppendLine("Transaction sets: " & segments.Where(Function(s) s(0) = "ST").Count())
            receipt.AppendLine("Claims: " & claims.Count())
            receipt.AppendLine("Total charges: " & claims.Sum(Function(s) Val(X12Manipulator.Element(s, 2))).ToString("0.00"))
            File.WriteAllText(SubmitOptions.ReceiveFile, receipt.ToString())
            PackFiles({SubmitOptions.ReceiveFile})

            If SubmitOptions.SubmitTo <> SubmitTo.ChangeHealthcare Then
                SubmitOptions.DXCFileID = Now.ToString("yyMMddHHmmssfff")
                Log("File id " & SubmitOptions.DXCFileID & " given.")
                File.WriteAllText(X12Manipulator.UniqueName(Path.Combine(strAccountFolder, "Outbox"), "ACK" & SubmitOptions.DXCFileID & ".999"), Acknowledgment(segments))
            End If
        End Sub

        ''' <summary>
        ''' A 999 with one AK2/IK5 pair a transaction set: accepted when SE01 counts the set's
        ''' segments and SE02 repeats ST02.
        ''' </summary>
        Private Shared Function Acknowledgment(segments As List(Of String())) As String
            Dim element = Function(segment As String(), intIndex As Integer) X12Manipulator.Element(segment, intIndex)
            Dim header = segments.FirstOrDefault(Function(s) s(0) = "ISA")
            Dim group = segments.FirstOrDefault(Function(s) s(0) = "GS")
            Dim body As New List(Of String)
            Dim intSets As Integer = 0, intAccepted As Integer = 0, intSetStart As Integer = 0
            Dim strSetNumber As String = ""

            For intIndex As Integer = 0 To segments.Count - 1
                Dim segment As String() = segments(intIndex)
                If segment(0) = "ST" Then
                    intSetStart = intIndex
                    strSetNumber = element(segment, 2)
                    body.Add("AK2*" & element(segment, 1) & "*" & strSetNumber & "*" & element(segment, 3))
                ElseIf segment(0) = "SE" Then
                    intSets += 1
                    If element(segment, 1) <> CStr(intIndex - intSetStart + 1) Then
                        body.Add("IK5*R*4")
                    ElseIf element(segment, 2) <> strSetNumber Then
                        body.Add("IK5*R*3")
                    Else
                        body.Add("IK5*A")
                        intAccepted += 1
                    End If
                End If
            Next
            body.Add("AK9*" & If(intAccepted = intSets, "A", If(intAccepted = 0, "R", "P")) & "*" & intSets & "*" & intSets & "*" & intAccepted)

            Dim lines As New List(Of String)
            If header IsNot Nothing Then lines.Add(String.Join("*", {"ISA", header(1), header(2), header(3), header(4), header(7), header(8), header(5), header(6), Now.ToString("yyMMdd"), Now.ToString("HHmm"), header(11), header(12), header(13), "0", header(15), header(16)}))
            If group IsNot Nothing Then lines.Add(String.Join("*", {"GS", "FA", element(group, 3), element(group, 2), Now.ToString("yyyyMMdd"), Now.ToString("HHmm"), element(group, 6), "X", "005010X231A1"}))
            lines.Add("ST*999*0001*005010X231A1")
            lines.Add("AK1*HC*" & If(group Is Nothing, "", element(group, 6)) & "*" & If(group Is Nothing, "", element(group, 8)))
            lines.AddRange(body)
            lines.Add("SE*" & (body.Count + 3) & "*0001")
            If group IsNot Nothing Then lines.Add("GE*1*" & element(group, 6))
            If header IsNot Nothing Then lines.Add("IEA*1*" & element(header, 13))
            Return String.Join("~" & vbCrLf, lines) & "~" & vbCrLf
        End Function

        ''' <summary>
        ''' ERA: the 835 files, packed and listed, for an account approved for ERA downloads. Else
        ''' the EOB reports (files that aren't X12), joined and packed.
        ''' </summary>
        Private Shared Sub ReceiveFromChangeHealthcare(strOutbox As String)
            Dim files As List(Of String)
            If SubmitOptions.MessageType = "ERA" Then
                If Not blnEraApproved Then
                    Fail("4390", "User is not approved to download electronic remittance reports")
                    Return
                End If
                files = OutboxFiles(strOutbox, "835")
                If files.Count = 0 Then
                    Fail("209", "No ERA reports waiting to be downloaded.")
                    Return
                End If
                PackFiles(files)
                File.WriteAllLines(SubmitOptions.ReceiveFile, files.Select(Function(f) Path.GetFileName(f)))
            Else
                files = OutboxFiles(strOutbox, "")
                If files.Count = 0 Then
                    Fail("209", "No reports waiting to be downloaded.")
                    Return
                End If
                Dim reports As New StringBuilder
                For Each strFile As String In files
                    Dim strText As String = File.ReadAllText(strFile)
                    reports.Append(strText)
                    If Not strText.EndsWith(vbLf) Then reports.Append(vbCrLf)
                Next
                File.WriteAllText(SubmitOptions.ReceiveFile, reports.ToString())
                PackFiles({SubmitOptions.ReceiveFile})
            End If
            For Each strFile As String In files
                Log("Downloaded " & Path.GetFileName(strFile) & ".")
                File.Delete(strFile)
            Next
        End Sub

        ''' <summary>
        ''' Moves the waiting response files (277, 999) into the received folder and the ERA files
        ''' (835) into the remittance folder, as ReceiveType asks.
        ''' </summary>
        Private Shared Sub ReceiveFromDentalXChange(strOutbox As String)
            Dim intFiles As Integer = 0
            If SubmitOptions.ReceiveType <> ReceiveType.ERA_ONLY Then intFiles += MoveFiles(OutboxFiles(strOutbox, "277", "999"), SubmitOptions.ReceivedFilesFolder)
            If SubmitOptions.ReceiveType <> ReceiveType.RESPONSE_ONLY Then intFiles += MoveFiles(OutboxFiles(strOutbox, "835"), SubmitOptions.RemittanceFilesFolder)
            If intFiles = 0 Then Fail("209", "No files waiting to be downloaded.")
        End Sub

        Private Shared Function MoveFiles(files As List(Of String), strTargetFolder As String) As Integer
            For Each strFile As String In files
                File.Move(strFile, X12Manipulator.UniqueName(strTargetFolder, Path.GetFileName(strFile)))
                Log("Downloaded " & Path.GetFileName(strFile) & ".")
            Next
            Return files.Count
        End Function

    End Class

End Namespace
