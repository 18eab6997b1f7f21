Public Class FormsTests

    <Fact>
    Public Sub AboutShowsTheProgramAndItsVersionAndClosesWithOK()
        Dim strVersion As String = ""
        AnswerDialogs(Sub(about)
                          strVersion = CType(about, frmAbout).lblVersion.Text
                          CType(about, frmAbout).cmdOK.PerformClick()
                      End Sub)

        Assert.Equal(DialogResult.OK, Forms.frmAbout.ShowDialog())
        Assert.Equal("Version " & FileVersionInfo.GetVersionInfo(GetType(frmAbout).Assembly.Location).ProductVersion, strVersion)
    End Sub

    <Fact>
    Public Sub FindInFilesListsTheFilesThatHoldTheText()
        NewProgramFolder()
        Directory.CreateDirectory(Path.Combine(strArchiveFilesFolder, "2025-01"))
        File.WriteAllText(Path.Combine(strArchiveFilesFolder, "2025-01", "claim.txt"), Claim837("005010X224A2"))
        File.WriteAllText(Path.Combine(strArchiveFilesFolder, "other.txt"), "no claim here")
        Dim results As MyListControlClass() = Nothing
        Forms.frmFileList.PopulateListBox(strArchiveFilesFolder, TypeOfFile.AllFiles)
        AnswerDialogs(Sub(question)
                          ControlsOf(question).OfType(Of TextBox)().Single().Text = "patient1"
                          ClickButton("OK")(question)
                      End Sub,
                      Sub(found)
                          results = CType(found, frmSearchResults).lstResults.Items.Cast(Of MyListControlClass)().ToArray()
                          CType(found, frmSearchResults).cmdClose.PerformClick()
                      End Sub)

        Forms.frmFileList.HandleFindInFiles()

        Assert.Equal({"2025-01\claim.txt"}, results.Select(Function(item) item.ToString()))
        Assert.Equal(File.ReadAllText(Path.Combine(strArchiveFilesFolder, "2025-01", "claim.txt")), File.ReadAllText(results(0).strItemData))
    End Sub

    <Fact>
    Public Sub ResponseParserListsTheSegmentsAndWhetherA999WasAccepted()
        Dim strFolder As String = NewProgramFolder()
        Dim parse = Function(strName As String, strText As String) As frmResponseParser
                        Dim parser As New frmResponseParser
                        File.WriteAllText(Path.Combine(strFolder, strName), strText)
                        parser.ParseResponseFile(Path.Combine(strFolder, strName))
                        Return parser
                    End Function

        Dim rejected As frmResponseParser = parse("bad.999", X12File("999", "AK2*837*1002~IK5*R*5~" & vbCrLf & "AK9*R*1*1*0"))
        Assert.Equal("Response File Parser : bad.999 - rejected (AK9 R)", rejected.Text)
        Assert.Equal({"5", "6", "AK9*R*1*1*0"}, rejected.objListView.Items(5).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(item) item.Text))
        Assert.EndsWith("accepted (AK9 E)", parse("good.999", X12File("999", "AK2*837*1001~IK5*E~AK9*E*1*1*1")).Text)
        Assert.Equal("Response File Parser : status.277", parse("status.277", X12File("277", "TRN*2*PATIENT1~STC*A1:20")).Text)
    End Sub

    <Fact>
    Public Sub RemittanceFolderIsNamedByTheDayOrItsWeek()
        NewProgramFolder()
        Dim datSunday As Date = Today.AddDays(-Today.DayOfWeek)

        Forms.frmMain.itmRemittanceByWeek.PerformClick()
        Assert.Equal(strRemittanceFilesFolder & "\" & datSunday.ToString("yyyy (MM-dd") & " to " & datSunday.AddDays(6).ToString("MM-dd)"), RemittanceFolderName())

        Forms.frmMain.itmRemittanceByDay.PerformClick()
        Assert.Equal(strRemittanceFilesFolder & "\" & Today.ToString("yyyyMMdd"), RemittanceFolderName())
    End Sub

    <Fact>
    Public Sub OptionsTickedInTheMenuReachTheRunAtOnce()
        NewProgramFolder()

        Forms.frmMain.itmExtractNOAReports.PerformClick()
        Forms.frmMain.itmConvertNPI2EDICode.PerformClick()

        Assert.True(blnExtractNOAReports)
        Assert.True(blnConvertNPI2EDICode)
    End Sub

    <Fact>
    Public Sub BrowseLinksAndTodaysLogAreHandedToTheSystemsOpener()
        Dim strFolder As String = NewProgramFolder()
        Dim strOpened As String = Path.Combine(strFolder, "opened.txt")
        Dim strOpener As String = Path.Combine(strFolder, "bin", "xdg-open")
        Directory.CreateDirectory(Path.GetDirectoryName(strOpener))
        File.WriteAllText(strOpener, "#!/bin/sh" & vbLf & "echo ""$@"" >> '" & strOpened & "'" & vbLf)
        Process.Start("chmod", "+x """ & strOpener & """").WaitForExit()
        ' As the program names it, with "\".
        strLogFileName = strLogFilesFolder & "\LogFile.txt"
        File.WriteAllText(strLogFileName, "log")
        Dim strPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", Path.GetDirectoryName(strOpener) & ":" & strPath)
        Dim strError As String = ""
        ' Error messages are answered, so a failure ends the test.
        Dim answer As Action(Of Form) = Sub(dialog)
                                            strError &= String.Join(" ", ControlsOf(dialog).Select(Function(c) c.Text))
                                            dialog.Close()
                                        End Sub
        Dim errors As Timer = AnswerDialogs(answer, answer, answer)
        Try
            For Each item As ToolStripMenuItem In {Forms.frmMain.itmBrowse, Forms.frmMain.itmPayerList, Forms.frmMain.itmTodaysLog}
                Dim intOpened As Integer = If(File.Exists(strOpened), File.ReadAllLines(strOpened).Length, 0)
                item.PerformClick()
                Dim datGiveUp As Date = Now.AddSeconds(10)
                Do Until (File.Exists(strOpened) AndAlso File.ReadAllLines(strOpened).Length > intOpened) OrElse Now > datGiveUp
                    Threading.Thread.Sleep(100)
                Loop
            Next
        Finally
            errors.Stop()
            Environment.SetEnvironmentVariable("PATH", strPath)
        End Try

        Assert.Equal("", strError)
        Assert.Equal({strFolder, "https://www.emdeon.com/payerlists/", Path.Combine(strLogFilesFolder, "LogFile.txt")}, File.ReadAllLines(strOpened))
    End Sub

    <Fact>
    Public Sub PerformArchiveIsOfferedOutsideUploadFilesAndMovesTheRootFiles()
        NewProgramFolder()
        File.WriteAllText(Path.Combine(strReportFilesFolder, "report.txt"), "EOB REPORT")

        Forms.frmFileList.PopulateListBox(strUploadFilesFolder, TypeOfFile.AllFiles)
        Assert.False(Forms.frmFileList.itmPerformArchive.Available)

        Forms.frmFileList.PopulateListBox(strReportFilesFolder, TypeOfFile.AllFiles)
        Assert.True(Forms.frmFileList.itmPerformArchive.Available)
        AnswerDialogs(ClickButton("Yes"), ClickButton("OK"))
        Forms.frmFileList.itmPerformArchive.PerformClick()

        Assert.Equal({Path.Combine(strReportFilesFolder, "!Pre BRIDATOR Bridge V4", "report.txt")}, FilesIn(strReportFilesFolder))
        Assert.Equal({"!Pre BRIDATOR Bridge V4"}, Forms.frmFileList.objTreeView.Nodes.Cast(Of TreeNode).Select(Function(node) node.Text))
    End Sub

    <Fact>
    Public Sub SetupForChangeHealthcareKeepsItsTestButtonAfterDentalXChangesSetup()
        NewProgramFolder()
        strPassword = ""
        strDXCPassword = ""
        Dim blnTestShown As Boolean = False

        AnswerDialogs(ClickButton("Cancel"))
        Forms.frmMain.itmDXCSetup.PerformClick()
        AnswerDialogs(Sub(setup)
                          blnTestShown = CType(setup, frmSetup).cmdTest.Visible
                          CType(setup, frmSetup).cmdCancel.PerformClick()
                      End Sub)
        Forms.frmMain.itmCHCSetup.PerformClick()

        Assert.True(blnTestShown)
    End Sub

    <Fact>
    Public Sub OrderingProviderIsAddedToAClaimFileWithLineBreaks()
        Dim strClaim As String = Path.Combine(NewProgramFolder(), "claim.txt")
        File.WriteAllText(strClaim, Claim837("005010X222A1", 7).Replace("*Y*A*Y*Y~" & vbCrLf, "*Y*A*Y*Y~" & vbCrLf & "REF*6R*1~" & vbCrLf))
        Dim fix As New frmFixOrderingProvider
        fix.txtClaimFile.Text = strClaim
        fix.txtName.Text = "DOE,JOHN"
        fix.txtNPI.Text = "1234567890"
        fix.txtAddress.Text = "1 MAIN ST"
        fix.txtCity.Text = "SPRINGFIELD"
        fix.txtState.Text = "IL"
        fix.txtZipCode.Text = "62701"
        AnswerDialogs(ClickButton("OK"))

        fix.ProcessFile()

        Assert.Contains("~CLM*PATIENT1*125.50***12:B:1*Y*A*Y*Y~REF*6R*1~NM1*DK*1*DOE*JOHN****XX*1234567890~N3*1 MAIN ST~N4*SPRINGFIELD*IL*62701~SE*10*0001~GE*1*1~",
                        File.ReadAllText(Path.Combine(strApplicationFolder, "claim-Modified.txt")))
    End Sub

End Class
