Imports ITSLibrary
Imports ITSLibrary.Enum

''' <summary>
''' The processing run's requests, started as frmMain starts them, against a stand-in clearinghouse
''' that each test sets up in the program's folder.
''' </summary>
Public Class ClearingHouseTests

    ''' <summary>
    ''' Sets up a fresh program folder with the dental login, stores the password through
    ''' MachineSpecificEncrypt, and writes strText into the upload folder. The returned path is what
    ''' each dental test submits. The account itself is added by the caller afterwards.
    ''' </summary>
    Private Function DentalClaim(strText As String) As String
        NewProgramFolder()
        strDXCUserID = "office"
        strDXCPassword = MachineSpecificEncrypt("secret")
        Dim strClaim As String = Path.Combine(strUploadFilesFolder, "dental.txt")
        File.WriteAllText(strClaim, strText)
        Return strClaim
    End Function

    <Fact>
    Public Sub DentalClaimIsSentToDentalXChangeWithNewIdsAndAcknowledged()
        Dim strClaim As String = DentalClaim(Claim837("005010X224A2"))
        Dim strAccount As String = AddAccount("DentalXChange", "office", "secret")

        Assert.True(HandleSubmitClaim(strClaim, SubmitTo.DentalXChange))

        ' The account's Inbox must hold exactly one file, the claim as it was sent; Single fails
        ' on none or on several.
        Dim strSent As String = File.ReadAllText(Directory.GetFiles(Path.Combine(strAccount, "Inbox")).Single())
        ' The sent file must carry the two ids asserted present as element values (after "*") and
        ' neither of the two asserted absent, so the claim's ids were swapped rather than added
        ' to.
        Assert.Contains("*911294888", strSent)
        Assert.Contains("*330989922", strSent)
        Assert.DoesNotContain("911294999", strSent)
        Assert.DoesNotContain("133052274", strSent)
        ' The set control number is the element after "ST*837*"; for example,
        ' "ST*837*4711*005010X224A2~" gives "4711".
        Dim strSetNumber As String = strSent.Split({"ST*837*"}, StringSplitOptions.None)(1).Split("*"c)(0)
        ' It must differ from the claim's own "0001", and the SE trailer must repeat the new
        ' number with the same count of 6, so the renumbering reaches both ends of the set.
        Assert.NotEqual("0001", strSetNumber)
        Assert.Contains("SE*6*" & strSetNumber & "~", strSent)
        Assert.Contains("Sending using MessageType DCD.", File.ReadAllText(strLogFileName))

        ' After a good submission the claim leaves the upload folder. The archived copy and the
        ' receipt both carry SubmitOptions.DXCFileID in their names, the report counts one claim,
        ' and the Outbox holds an accepting AK9.
        Assert.False(File.Exists(strClaim))
        Assert.EndsWith("dental(" & SubmitOptions.DXCFileID & ").txt", FilesIn(strArchiveFilesFolder).Single())
        Assert.EndsWith("RcptReport(" & SubmitOptions.DXCFileID & ").zip", FilesIn(strReceivedFilesFolder).Single())
        Assert.Contains("Claims: 1", File.ReadAllText(FilesIn(strReportFilesFolder).Single()))
        Assert.Contains("AK9*A*1*1*1~", File.ReadAllText(Directory.GetFiles(Path.Combine(strAccount, "Outbox")).Single()))
    End Sub

    <Fact>
    Public Sub DentalClaimWithBrokenStructureIsHeldBackWithItsProblemsListed()
        ' Four faults go in: an empty CLM01, a CLM02 of "12X.50", a GE01 of 2 for one set, and an
        ' IEA02 that no longer matches ISA13. The SE01 of 7 in the expected list comes from the 7
        ' passed to Claim837.
        Dim strText As String = Claim837("005010X224A2", 7).Replace("CLM*PATIENT1*125.50", "CLM**12X.50").Replace("GE*1*1", "GE*2*1").Replace("IEA*1*000000001", "IEA*1*000000009")
        Dim strClaim As String = DentalClaim(strText)
        Dim strInbox As String = Path.Combine(AddAccount("DentalXChange", "office", "secret"), "Inbox")
        Dim strProblems As String = Path.Combine(strUploadFilesFolder, "problem_837_detail.csv")

        ' While the problem list is open elsewhere, nothing is checked or changed.
        Using New FileStream(strProblems, FileMode.Create, FileAccess.Write, FileShare.None)
            Assert.False(HandleSubmitClaim(strClaim, SubmitTo.DentalXChange))
        End Using
        ' FileMode.Create left the locked list at zero bytes, and that is still its size, so the
        ' held-back call wrote nothing to it.
        Assert.Equal(0L, New FileInfo(strProblems).Length)

        ' With the list free the check runs, and the broken claim is still refused.
        Assert.False(HandleSubmitClaim(strClaim, SubmitTo.DentalXChange))

        ' A refused claim stays unchanged in the upload folder and nothing reaches the Inbox.
        Assert.Equal(strText, File.ReadAllText(strClaim))
        Assert.Empty(Directory.GetFiles(strInbox))
        ' There is one quoted row per problem under a header. Both CLM faults give rows for
        ' segment 7. The SE row counts ST at 3 through SE at 8 as 6 segments. GE and IEA lie
        ' outside any set, so their set control number is empty.
        Assert.Equal({"""Set Control Number"",""Segment Number"",""Segment"",""Problem""",
                      """0001"",""7"",""CLM**12X.50***11:B:1*Y*A*Y*Y"",""CLM01 claim id is missing""",
                      """0001"",""7"",""CLM**12X.50***11:B:1*Y*A*Y*Y"",""CLM02 charge is not numeric""",
                      """0001"",""8"",""SE*7*0001"",""SE01 does not equal the segment count 6""",
                      """"",""9"",""GE*2*1"",""GE01 does not equal the number of sets 1""",
                      """"",""10"",""IEA*1*000000009"",""IEA02 does not equal ISA13 000000001"""}, File.ReadAllLines(strProblems))
    End Sub

    <Fact>
    Public Sub MedicalClaimIsSentToChangeHealthcare()
        NewProgramFolder()
        Dim strAccount As String = AddAccount("ChangeHealthcare", "office", "secret")
        ' Unlike the dental password in DentalClaim, strPassword is set as plain text.
        strUserID = "office"
        strPassword = "secret"
        Dim strClaim As String = Path.Combine(strUploadFilesFolder, "medical.txt")
        File.WriteAllText(strClaim, Claim837("005010X222A1"))

        Assert.True(HandleSubmitClaim(strClaim, SubmitTo.ChangeHealthcare))

        ' The sent medical claim keeps the id that the dental test requires to be gone.
        Assert.Contains("*133052274", File.ReadAllText(Directory.GetFiles(Path.Combine(strAccount, "Inbox")).Single()))
        Assert.Contains("MessageType = MCD.", File.ReadAllText(strLogFileName))
        Assert.EndsWith("medical.txt", FilesIn(strArchiveFilesFolder).Single())
        ' No acknowledgment is left in this account's Outbox, unlike the dental run.
        Assert.Empty(Directory.GetFiles(Path.Combine(strAccount, "Outbox")))
    End Sub

    <Fact>
    Public Sub EobReportsAreDownloadedFromChangeHealthcareAndTheirNoaBlocksCut()
        NewProgramFolder()
        ' The same account at DentalXChange, asked first, has nothing waiting: the EOB request
        ' names no partner and must still go to Change Healthcare.
        AddAccount("DentalXChange", "office", "secret")
        Dim strAccount As String = AddAccount("ChangeHealthcare", "office", "secret")
        strUserID = "office"
        strPassword = "secret"
        strDXCUserID = "office"
        strDXCPassword = "secret"
        File.WriteAllText(Path.Combine(strAccount, "Outbox", "eob.txt"), "EOB REPORT" & vbCrLf & "NOTICE (CP-O-NOA-P)" & vbCrLf & "NOA LINE" & vbCrLf & vbFormFeed & "NEXT PAGE" & vbCrLf)
        ' blnExtractNOAReports is set only after this call, so it bears on the EOB request alone.
        Assert.True(HandleRequestERAReportsAndResponses("", SubmitTo.DentalXChange))
        blnExtractNOAReports = True

        Assert.True(HandleRequestEOBReports())

        ' One EOB report is counted, and the Outbox is emptied once it is fetched.
        Assert.Equal(1, intEOBReports)
        Assert.Empty(Directory.GetFiles(Path.Combine(strAccount, "Outbox")))
        Dim strReports As String() = FilesIn(strReportFilesFolder)
        Assert.Contains("NEXT PAGE", File.ReadAllText(strReports.Single(Function(f) f.Contains("EOB Reports"))))
        ' The NOA report is exactly the lines from the notice header up to the form feed, then a
        ' blank line and a row of 80 "#". "NEXT PAGE" stays in the EOB report.
        Assert.Equal("NOTICE (CP-O-NOA-P)" & vbCrLf & "NOA LINE" & vbCrLf & vbCrLf & StrDup(80, "#") & vbCrLf, File.ReadAllText(strReports.Single(Function(f) f.Contains("NOA Reports"))))
    End Sub

    <Fact>
    Public Sub EraReportsAreDownloadedAndUnpackedWith7Zip()
        NewProgramFolder()
        Dim strAccount As String = AddAccount("ChangeHealthcare", "office", "secret", "ERA")
        strUserID = "office"
        strPassword = "secret"
        ' This is the path of the 7z program on this system; unpacking the ERA download needs it.
        str7ZipLocation = "/usr/bin/7z"
        ' Only 835s are asked for here.
        Forms.frmMain.chkRequest835s.Checked = True
        Forms.frmMain.chkRequest999s.Checked = False
        ' The 835 body holds a line break and a leading space between its BPR and N1 segments.
        File.WriteAllText(Path.Combine(strAccount, "Outbox", "era.835"), X12File("835", "BPR*I*100*C~" & vbCrLf & " N1*PR*ACME HEALTH PLAN"))

        Assert.True(HandleRequestERAReportsAndResponses("", SubmitTo.ChangeHealthcare))

        Assert.Equal(1, intERAReports)
        ' The unpacked file in the remittance folder has both removed, so "~" is followed straight
        ' by "N1".
        Assert.Equal(X12File("835", "BPR*I*100*C~N1*PR*ACME HEALTH PLAN"), File.ReadAllText(FilesIn(RemittanceFolderName()).Single()))
        ' The downloaded archive itself is kept in the received files folder as ERAReport.zip.
        Assert.EndsWith("ERAReport.zip", FilesIn(strReceivedFilesFolder).Single())
    End Sub

    <Fact>
    Public Sub ResponseFilesAreDownloadedListedAndCounted()
        NewProgramFolder()
        Dim strOutbox As String = Path.Combine(AddAccount("DentalXChange", "office", "secret"), "Outbox")
        strDXCUserID = "office"
        strDXCPassword = "secret"
        Forms.frmMain.chkRequest835s.Checked = False
        ' Only 999s are ticked, yet the 277 is fetched and listed as well.
        Forms.frmMain.chkRequest999s.Checked = True
        File.WriteAllText(Path.Combine(strOutbox, "status.277"), X12File("277", "TRN*2*PATIENT1~STC*A1:20*20261215*WQ*125.50"))
        File.WriteAllText(Path.Combine(strOutbox, "good.999"), X12File("999", "AK2*837*1001~IK5*A~AK9*A*1*1*1"))
        File.WriteAllText(Path.Combine(strOutbox, "bad.999"), X12File("999", "AK2*837*1002~IK3*CLM*5**8~IK5*R*5~AK9*R*1*1*0"))

        Assert.True(HandleRequestERAReportsAndResponses("", SubmitTo.DentalXChange))

        ' Each download lands in one list by type and verdict: the 999 with AK9 A goes into
        ' type999FileNames, the one with AK9 R into type999ErrorFileNames.
        Assert.Equal({"status.277"}, type277FileNames)
        Assert.Equal({"good.999"}, type999FileNames)
        Assert.Equal({"bad.999"}, type999ErrorFileNames)
        ' The 277 detail row takes the claim id from TRN02, the status from STC01 and the amount
        ' from STC04, giving "PATIENT1", "A1:20" and "125.50".
        Assert.Equal({"""File"",""Claim Id"",""Status"",""Amount""", """status.277"",""PATIENT1"",""A1:20"",""125.50"""}, File.ReadAllLines(Path.Combine(strReceivedFilesFolder, "response_277_detail.csv")))
        ' Row 1 of the rejected 999's CSV, after the header, joins AK2's set type and control
        ' number, the IK5 code, and the IK3 segment, position and error code.
        Assert.Equal("""837"",""1002"",""R"",""segment CLM at 5: error 8""", File.ReadAllLines(Path.Combine(strArchiveFilesFolder, "bad.999.csv"))(1))
        Assert.True(File.Exists(Path.Combine(strArchiveFilesFolder, "good.999.csv")))
        ' No .999 file is left in the received files folder once each has its CSV in the archive
        ' folder.
        Assert.Empty(Directory.GetFiles(strReceivedFilesFolder, "*.999"))
    End Sub

    <Fact>
    Public Sub ConvertedPayerIdIsWhatIsSentAndArchived()
        ' The claim's line breaks are removed, and a payer NM1 with id 60054 goes in before the
        ' CLM.
        Dim strClaim As String = DentalClaim(Claim837("005010X224A2", 7).Replace(vbCrLf, "").Replace("CLM*", "NM1*PR*2*ACME DENTAL*****PI*60054~CLM*"))
        Dim strAccount As String = AddAccount("DentalXChange", "office", "secret")
        ' Each line of NPI2EDI.txt maps the id before the comma to the one after it, and
        ' blnConvertNPI2EDICode turns the lookup on.
        File.WriteAllText(Path.Combine(strApplicationFolder, "NPI2EDI.txt"), "60054,DXC77777" & vbCrLf)
        blnConvertNPI2EDICode = True

        Assert.True(HandleSubmitClaim(strClaim, SubmitTo.DentalXChange))

        ' Both the sent file and the archived copy carry the converted id, and no .txt is left in
        ' the upload folder.
        Assert.Contains("~NM1*PR*2*ACME DENTAL*****PI*DXC77777~", File.ReadAllText(Directory.GetFiles(Path.Combine(strAccount, "Inbox")).Single()))
        Assert.Contains("~NM1*PR*2*ACME DENTAL*****PI*DXC77777~", File.ReadAllText(FilesIn(strArchiveFilesFolder).Single()))
        Assert.Empty(Directory.GetFiles(strUploadFilesFolder, "*.txt"))
    End Sub

End Class
