''' <summary>
''' Drives the program's windows the way a user would: menu items and buttons are clicked, and the
''' modal dialogs they open are answered by the callbacks handed to AnswerDialogs, in turn. Most
''' tests first call NewProgramFolder and then work in the folders named by the program's globals.
''' They check the controls, the globals and the files left behind. Private handlers and fields are
''' reached by reflection where no control exposes them. Where a test starts another process,
''' changes PATH or keeps an answering timer, a Finally block puts things back so later tests start
''' clean.
''' </summary>
Public Class FormsTests

    <Fact>
    Public Sub AboutShowsTheProgramAndItsVersionAndClosesWithOK()
        Dim strVersion As String = ""
        ' ShowDialog blocks until the dialog closes, so the label is read and OK clicked from the
        ' callback while the dialog is open.
        AnswerDialogs(Sub(about)
                          strVersion = CType(about, frmAbout).lblVersion.Text
                          CType(about, frmAbout).cmdOK.PerformClick()
                      End Sub)

        Assert.Equal(DialogResult.OK, Forms.frmAbout.ShowDialog())
        ' The label shows "Version " followed by the ProductVersion of the assembly that holds
        ' frmAbout.
        Assert.Equal("Version " & FileVersionInfo.GetVersionInfo(GetType(frmAbout).Assembly.Location).ProductVersion, strVersion)
    End Sub

    <Fact>
    Public Sub FindInFilesListsTheFilesThatHoldTheText()
        NewProgramFolder()
        ' One match sits in a month subfolder and one non-match at the root, so the search must
        ' descend into folders and filter.
        Directory.CreateDirectory(Path.Combine(strArchiveFilesFolder, "2025-01"))
        File.WriteAllText(Path.Combine(strArchiveFilesFolder, "2025-01", "claim.txt"), Claim837("005010X224A2"))
        File.WriteAllText(Path.Combine(strArchiveFilesFolder, "other.txt"), "no claim here")
        Dim results As MyListControlClass() = Nothing
        Forms.frmFileList.PopulateListBox(strArchiveFilesFolder, TypeOfFile.AllFiles)
        AnswerDialogs(Sub(question)
                          ' The search text is lower case while the claim holds "PATIENT1", so a
                          ' match has to ignore case.
                          ControlsOf(question).OfType(Of TextBox)().Single().Text = "patient1"
                          ClickButton("OK")(question)
                      End Sub,
                      Sub(found)
                          ' The results are read before Close is clicked, while the form still
                          ' holds them.
                          results = CType(found, frmSearchResults).lstResults.Items.Cast(Of MyListControlClass)().ToArray()
                          CType(found, frmSearchResults).cmdClose.PerformClick()
                      End Sub)

        Forms.frmFileList.HandleFindInFiles()

        ' Each result shows its path relative to the searched folder, joined with "\", while
        ' strItemData holds the full path of the file.
        Assert.Equal({"2025-01\claim.txt"}, results.Select(Function(item) item.ToString()))
        Assert.Equal(File.ReadAllText(Path.Combine(strArchiveFilesFolder, "2025-01", "claim.txt")), File.ReadAllText(results(0).strItemData))
    End Sub

    <Fact>
    Public Sub ResponseParserListsTheSegmentsAndWhetherA999WasAccepted()
        Dim strFolder As String = NewProgramFolder()
        ' Each call writes its file into the program folder and parses it in a new parser, so no
        ' state carries between the three cases.
        Dim parse = Function(strName As String, strText As String) As frmResponseParser
                        Dim parser As New frmResponseParser
                        File.WriteAllText(Path.Combine(strFolder, strName), strText)
                        parser.ParseResponseFile(Path.Combine(strFolder, strName))
                        Return parser
                    End Function

        Dim rejected As frmResponseParser = parse("bad.999", X12File("999", "AK2*837*1002~IK5*R*5~" & vbCrLf & "AK9*R*1*1*0"))
        ' The title names the file and, for a 999, its verdict from AK9 01: R reads as rejected
        ' and E as accepted.
        Assert.Equal("Response File Parser : bad.999 - rejected (AK9 R)", rejected.Text)
        ' The AK9 segment, written after a line break, still appears as a row with its text in the
        ' third column.
        Assert.Equal({"5", "6", "AK9*R*1*1*0"}, rejected.objListView.Items(5).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(item) item.Text))
        Assert.EndsWith("accepted (AK9 E)", parse("good.999", X12File("999", "AK2*837*1001~IK5*E~AK9*E*1*1*1")).Text)
        ' A 277 gets no verdict in the title.
        Assert.Equal("Response File Parser : status.277", parse("status.277", X12File("277", "TRN*2*PATIENT1~STC*A1:20")).Text)
    End Sub

    <Fact>
    Public Sub RemittanceFolderIsNamedByTheDayOrItsWeek()
        NewProgramFolder()
        ' DayOfWeek counts from Sunday as 0, so on a Wednesday (3) this steps back three days to
        ' that week's Sunday.
        Dim datSunday As Date = Today.AddDays(-Today.DayOfWeek)

        Forms.frmMain.itmRemittanceByWeek.PerformClick()
        ' By week the folder is "yyyy (MM-dd to MM-dd)", running from that Sunday to the Saturday
        ' six days on. The year is taken from the Sunday alone.
        Assert.Equal(strRemittanceFilesFolder & "\" & datSunday.ToString("yyyy (MM-dd") & " to " & datSunday.AddDays(6).ToString("MM-dd)"), RemittanceFolderName())

        Forms.frmMain.itmRemittanceByDay.PerformClick()
        ' By day the name is just yyyyMMdd. Either way it sits under strRemittanceFilesFolder,
        ' joined with "\".
        Assert.Equal(strRemittanceFilesFolder & "\" & Today.ToString("yyyyMMdd"), RemittanceFolderName())
    End Sub

    <Fact>
    Public Sub OptionsTickedInTheMenuReachTheRunAtOnce()
        NewProgramFolder()

        ' The menu clicks alone set the globals; nothing is saved or reloaded in between.
        Forms.frmMain.itmExtractNOAReports.PerformClick()
        Forms.frmMain.itmConvertNPI2EDICode.PerformClick()

        Assert.True(blnExtractNOAReports)
        Assert.True(blnConvertNPI2EDICode)
    End Sub

    <Fact>
    Public Sub EraRequestStaysOffWhereTheSettingsOrAMissing7ZipTurnedItOff()
        NewProgramFolder()
        ' With REQUEST_REMITTANCE on and a 7z path set, the request comes back ticked on reload.
        objMyINI.WriteBoolean("OPTIONS", "REQUEST_REMITTANCE", True)
        str7ZipLocation = "/usr/bin/7z"
        ' Load and a change of clearing house both read the four requests again through this.
        Dim reload As Action = Sub() GetType(frmMain).GetMethod("HandleClearingHouseChange", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Forms.frmMain, Nothing)

        reload()
        Assert.True(Forms.frmMain.chkRequest835s.Checked)

        ' ALLOW_ERA_DOWNLOAD off overrides REQUEST_REMITTANCE and leaves the request unticked.
        objMyINI.WriteTrueBoolean("OPTIONS", "ALLOW_ERA_DOWNLOAD", False)
        reload()
        Assert.False(Forms.frmMain.chkRequest835s.Checked)

        objMyINI.WriteTrueBoolean("OPTIONS", "ALLOW_ERA_DOWNLOAD", True)
        ' With download allowed again, an empty 7z path is enough to keep it unticked.
        str7ZipLocation = ""
        reload()
        Assert.False(Forms.frmMain.chkRequest835s.Checked)
    End Sub

    <Fact>
    Public Sub CancellingTheWaitForTheSubmissionLockHandsTheWindowBack()
        NewProgramFolder()
        Dim strLock As String = Path.Combine(strApplicationFolder, "LockFile.txt")
        File.WriteAllText(strLock, "")
        ' Another copy of the program holds the lock.
        Dim holder As Process = Process.Start(New ProcessStartInfo("python3", "-c ""import fcntl, sys, time; f = open(sys.argv[1], 'r+b'); fcntl.lockf(f, fcntl.LOCK_EX); print('held', flush=True); time.sleep(120)"" """ & strLock & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Try
            ' Reading "held" first makes sure the lock is taken before the run tries for it.
            Assert.Equal("held", holder.StandardOutput.ReadLine())
            Forms.frmMain.itmMultiUserMode.Checked = True
            Forms.frmMain.chkRequestReports.Checked = True
            ' The first dialog is answered Yes and the second, the wait for the lock, Cancel.
            AnswerDialogs(ClickButton("Yes"), ClickButton("Cancel"))

            ' cmdProcess_Click is private, so it is called by reflection with no sender.
            GetType(frmMain).GetMethod("cmdProcess_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Forms.frmMain, {Nothing, EventArgs.Empty})

            ' After the cancel, the process button, the File menu and the submit checkbox are
            ' usable again, and the upload timer stays off.
            Assert.True(Forms.frmMain.cmdProcess.Enabled)
            Assert.True(Forms.frmMain.mnuFile.Enabled)
            Assert.True(Forms.frmMain.chkSubmitClaims.Enabled)
            Assert.False(Forms.frmMain.objUploadFilesTimer.Enabled)
        Finally
            ' Multi-user mode is turned back off and the holder killed even on failure, so later
            ' tests meet neither.
            Forms.frmMain.itmMultiUserMode.Checked = False
            holder.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub BrowseLinksAndTodaysLogAreHandedToTheSystemsOpener()
        Dim strFolder As String = NewProgramFolder()
        Dim strOpened As String = Path.Combine(strFolder, "opened.txt")
        Dim strOpener As String = Path.Combine(strFolder, "bin", "xdg-open")
        Directory.CreateDirectory(Path.GetDirectoryName(strOpener))
        ' The opener script appends its arguments, as one line, to opened.txt.
        File.WriteAllText(strOpener, "#!/bin/sh" & vbLf & "echo ""$@"" >> '" & strOpened & "'" & vbLf)
        Process.Start("chmod", "+x """ & strOpener & """").WaitForExit()
        ' As the program names it, with "\".
        strLogFileName = strLogFilesFolder & "\LogFile.txt"
        File.WriteAllText(strLogFileName, "log")
        Dim strPath As String = Environment.GetEnvironmentVariable("PATH")
        ' Putting its folder first on PATH makes it the opener that gets found.
        Environment.SetEnvironmentVariable("PATH", Path.GetDirectoryName(strOpener) & ":" & strPath)
        Dim strError As String = ""
        ' Error messages are answered, so a failure ends the test.
        Dim answer As Action(Of Form) = Sub(dialog)
                                            strError &= String.Join(" ", ControlsOf(dialog).Select(Function(c) c.Text))
                                            dialog.Close()
                                        End Sub
        ' There are three answers, one per click, so any error dialog is recorded and closed
        ' rather than left blocking.
        Dim errors As Timer = AnswerDialogs(answer, answer, answer)
        Try
            For Each item As ToolStripMenuItem In {Forms.frmMain.itmBrowse, Forms.frmMain.itmPayerList, Forms.frmMain.itmTodaysLog}
                ' Lines already in the file are counted, so each click waits for a line of its
                ' own.
                Dim intOpened As Integer = If(File.Exists(strOpened), File.ReadAllLines(strOpened).Length, 0)
                item.PerformClick()
                ' The opener runs as a separate process, so the loop polls for its line for up to
                ' 10 seconds.
                Dim datGiveUp As Date = Now.AddSeconds(10)
                Do Until (File.Exists(strOpened) AndAlso File.ReadAllLines(strOpened).Length > intOpened) OrElse Now > datGiveUp
                    Threading.Thread.Sleep(100)
                Loop
            Next
        Finally
            ' The timer is stopped and PATH restored even if a click failed.
            errors.Stop()
            Environment.SetEnvironmentVariable("PATH", strPath)
        End Try

        Assert.Equal("", strError)
        ' The three clicks open the program folder, the payer list address and the log file. The
        ' log reaches the opener as the path Path.Combine builds, even though strLogFileName was
        ' written with "\".
        Assert.Equal({strFolder, "https://www.emdeon.com/payerlists/", Path.Combine(strLogFilesFolder, "LogFile.txt")}, File.ReadAllLines(strOpened))
    End Sub

    <Fact>
    Public Sub PerformArchiveIsOfferedOutsideUploadFilesAndMovesTheRootFiles()
        NewProgramFolder()
        File.WriteAllText(Path.Combine(strReportFilesFolder, "report.txt"), "EOB REPORT")

        Forms.frmFileList.PopulateListBox(strUploadFilesFolder, TypeOfFile.AllFiles)
        ' When the list shows the upload folder, the archive item is hidden.
        Assert.False(Forms.frmFileList.itmPerformArchive.Available)

        Forms.frmFileList.PopulateListBox(strReportFilesFolder, TypeOfFile.AllFiles)
        Assert.True(Forms.frmFileList.itmPerformArchive.Available)
        ' Yes confirms the archive, and OK closes the message that follows.
        AnswerDialogs(ClickButton("Yes"), ClickButton("OK"))
        Forms.frmFileList.itmPerformArchive.PerformClick()

        ' The root file is moved into the named subfolder, which is then the only node in the
        ' tree.
        Assert.Equal({Path.Combine(strReportFilesFolder, "!Pre BRIDATOR Bridge V4", "report.txt")}, FilesIn(strReportFilesFolder))
        Assert.Equal({"!Pre BRIDATOR Bridge V4"}, Forms.frmFileList.objTreeView.Nodes.Cast(Of TreeNode).Select(Function(node) node.Text))
    End Sub

    <Fact>
    Public Sub SetupForChangeHealthcareKeepsItsTestButtonAfterDentalXChangesSetup()
        NewProgramFolder()
        ' Both passwords are empty before the two setups open.
        strPassword = ""
        strDXCPassword = ""
        Dim blnTestShown As Boolean = False

        ' The single dialog from the first setup is answered with Cancel.
        AnswerDialogs(ClickButton("Cancel"))
        Forms.frmMain.itmDXCSetup.PerformClick()
        AnswerDialogs(Sub(setup)
                          ' The flag is read while the setup form is open, before Cancel closes
                          ' it.
                          blnTestShown = CType(setup, frmSetup).cmdTest.Visible
                          CType(setup, frmSetup).cmdCancel.PerformClick()
                      End Sub)
        Forms.frmMain.itmCHCSetup.PerformClick()

        ' The test button is still shown in the second setup after the first one has run.
        Assert.True(blnTestShown)
    End Sub

    <Fact>
    Public Sub ClaimParserFindNextSearchesANewlyOpenedFileFromItsTop()
        Dim strFolder As String = NewProgramFolder()
        Dim parser As New frmClaimParser
        parser.Show()
        File.WriteAllText(Path.Combine(strFolder, "long.txt"), Claim837("005010X224A2"))
        ' The short file holds IEA as its second segment.
        File.WriteAllText(Path.Combine(strFolder, "short.txt"), "ISA*00*~IEA*1*000000001~")
        parser.ParseDataFile(Path.Combine(strFolder, "long.txt"))
        AnswerDialogs(Sub(find)
                          ControlsOf(find).OfType(Of TextBox)().Single().Text = "IEA"
                          ClickButton("OK")(find)
                      End Sub)
        ' Find with "IEA" sets the search text and a position in the long file.
        parser.itmFind.PerformClick()

        ' Loading the short file must reset that position, so Find Next searches it from the top
        ' and selects its IEA.
        parser.ParseDataFile(Path.Combine(strFolder, "short.txt"))
        parser.itmFindNext.PerformClick()

        ' SubItems(2) is the segment text column.
        Assert.Equal("IEA*1*000000001", parser.objListView.SelectedItems.Cast(Of ListViewItem)().Single().SubItems(2).Text)
        parser.Close()
    End Sub

    <Fact>
    Public Sub PayerMergeWritesEachPayersSetsOfAllFilesIntoOneInterchange()
        Dim strFolder As String = Path.Combine(NewProgramFolder(), "ERA")
        ' era wraps the given sets in one ISA/GS/GE/IEA with a GE01 of 1. eraSet builds a
        ' five-segment 835 set for one payer, always numbered 0001.
        Dim era = Function(strSets As String) "ISA*00*~" & vbCrLf & "GS*HP*1*2*20261215*1200*1*X*005010X221A1~" & vbCrLf & strSets & "GE*1*1~" & vbCrLf & "IEA*1*000000001~" & vbCrLf
        Dim eraSet = Function(strPayer As String) "ST*835*0001~" & vbCrLf & "BPR*I*100*C~" & vbCrLf & "N1*PR*" & strPayer & "~" & vbCrLf & "CLP*A1*1*100*100~" & vbCrLf & "SE*5*0001~" & vbCrLf
        Directory.CreateDirectory(strFolder)
        ' a.txt holds sets for two payers and b.txt for one, so the shared payer has one set in
        ' each file.
        File.WriteAllText(Path.Combine(strFolder, "a.txt"), era(eraSet("Acme Health Plan") & eraSet("Other Plan")))
        File.WriteAllText(Path.Combine(strFolder, "b.txt"), era(eraSet("Acme Health Plan")))
        Dim merger As New frmMerger
        merger.txtPath.Text = strFolder
        merger.SelectFolder(strFolder)
        ' OK answers the message shown after the merge.
        AnswerDialogs(ClickButton("OK"))

        merger.HandlePayerMerge("")

        ' Output goes to a sibling folder named after the input folder plus " - ERA BY PAYER",
        ' with one file per payer, named in upper case.
        Dim strMerged As String = File.ReadAllText(Path.Combine(strFolder & " - ERA BY PAYER", "ACME HEALTH PLAN.txt"))
        ' The GS sender and receiver are replaced, so neither is the "1" and "2" of the inputs.
        Assert.Contains("~GS*HP*123456789*987654321*", strMerged)
        ' The shared payer's sets from both files are renumbered 0001 and 0002, in file order.
        Assert.Contains("~ST*835*0001~BPR*I*100*C~N1*PR*Acme Health Plan~CLP*A1*1*100*100~SE*5*0001~ST*835*0002~", strMerged)
        ' The trailers are rebuilt: each SE keeps its 5 segments with the new number, and GE01
        ' becomes 2 for the two sets.
        Assert.EndsWith("~SE*5*0002~GE*2*1~IEA*1*000000001~", strMerged)
    End Sub

    <Fact>
    Public Sub RemittanceViewerShowsEachClaimsServicesAndPaidTotal()
        Dim strFile As String = Path.Combine(NewProgramFolder(), "era.txt")
        ' There are two claims. The first has two services, charged 100 each and paid 100 and 50.
        ' The second has one service of 80, paid in full.
        File.WriteAllText(strFile, "ISA*00*          *00*          *ZZ*1*ZZ*2*261215*1200*^*00501*000000001*0*P*:~GS*HP*1*2*20261215*1200*1*X*005010X221A1~ST*835*0001~BPR*I*230*C~" &
                          "CLP*1*1*200*150**12*C1~NM1*QC*1*DOE*JOHN~SVC*HC:D0120*100*100~CAS*CO*45*0~SVC*HC:D1110*100*50~CAS*CO*45*50~" &
                          "CLP*2*1*80*80**12*C2~NM1*QC*1*ROE*JANE~SVC*HC:D0150*80*80~SE*14*0001~GE*1*1~IEA*1*000000001~")
        Dim viewer As New frmRemittanceViewer
        viewer.Show()
        Dim strError As String = ""
        Dim errors As Timer = AnswerDialogs(Sub(dialog)
                                                strError = String.Join(" ", ControlsOf(dialog).Select(Function(c) c.Text))
                                                dialog.Close()
                                            End Sub)
        ' Each row's columns after the hidden ID, joined by "|".
        Dim rows = Function(objList As ListView) objList.Items.Cast(Of ListViewItem)().Select(Function(row) String.Join("|", row.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Skip(1).Select(Function(item) item.Text))).ToArray()
        ' Selecting a patient row fills lstPayments with that claim's services.
        Dim payments = Function(intClaim As Integer)
                           viewer.lstPatients.Items(intClaim).Selected = True
                           Return rows(viewer.lstPayments)
                       End Function
        Try
            ' strCurFileName is private and NewPopulatePatientList reads the file from it, so it
            ' is set by reflection.
            GetType(frmRemittanceViewer).GetField("strCurFileName", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(viewer, strFile)
            viewer.NewPopulatePatientList()

            ' Each patient row holds the claim id, the name after "*", the charge, the payment and
            ' 0.00. For the first claim that is 200.00 charged and 150.00 paid.
            Assert.Equal({"1|*DOE, JOHN|200.00|150.00|0.00", "2|*ROE, JANE|80.00|80.00|0.00"}, rows(viewer.lstPatients))
            ' Each SVC row is followed by a row for its CAS reason code. The last row holds the
            ' paid total: 100 plus 50 gives 150.00.
            Assert.Equal({"D0120|100.00|100.00", "45|0.00||-100.00", "D1110|100.00|50.00", "45|50.00||-50.00", "||150.00"}, payments(0))
            ' The total row, at index 4, is light green.
            Assert.Equal(Drawing.Color.LightGreen, viewer.lstPayments.Items(4).BackColor)
            Assert.Equal({"D0150|80.00|80.00", "||80.00"}, payments(1))
            Assert.Equal("", strError)
        Finally
            errors.Stop()
            viewer.Close()
        End Try
    End Sub

    <Fact>
    Public Sub FileListScrollsTheCurrentMonthFolderIntoViewAmongItsSiblings()
        NewProgramFolder()
        Dim strParent As String = Path.Combine(strArchiveFilesFolder, "Older")
        Dim strMonth As String = Path.Combine(strParent, Now.ToString("yyyy-MM"))
        ' Ten older month folders sort before the current one, so it lies well down the list of
        ' its siblings.
        For intYear As Integer = 2010 To 2019
            Directory.CreateDirectory(Path.Combine(strParent, intYear & "-01"))
        Next
        Directory.CreateDirectory(strMonth)

        Forms.frmFileList.PopulateListBox(strArchiveFilesFolder, TypeOfFile.AllFiles)

        Dim selected As TreeNode = Forms.frmFileList.objTreeView.SelectedNode
        Assert.Equal(Now.ToString("yyyy-MM"), selected.Text)
        ' The tree is scrolled so the selected node has up to three siblings above it at the top;
        ' Math.Max keeps the index at 0 when fewer precede it.
        Assert.Same(selected.Parent.Nodes(Math.Max(0, selected.Index - 3)), Forms.frmFileList.objTreeView.TopNode)
    End Sub

    <Fact>
    Public Sub OrderingProviderIsAddedToAClaimFileWithLineBreaks()
        Dim strClaim As String = Path.Combine(NewProgramFolder(), "claim.txt")
        ' A REF*6R line goes in after the CLM line, and the set control number becomes 10001.
        File.WriteAllText(strClaim, Claim837("005010X222A1", 7).Replace("*Y*A*Y*Y~" & vbCrLf, "*Y*A*Y*Y~" & vbCrLf & "REF*6R*1~" & vbCrLf).Replace("*0001~", "*10001~"))
        Dim fix As New frmFixOrderingProvider
        fix.txtClaimFile.Text = strClaim
        fix.txtName.Text = "DOE,JOHN"
        fix.txtNPI.Text = "1234567890"
        fix.txtAddress.Text = "1 MAIN ST"
        fix.txtCity.Text = "SPRINGFIELD"
        fix.txtState.Text = "IL"
        fix.txtZipCode.Text = "62701"
        ' OK closes the message that ProcessFile shows when it is done.
        AnswerDialogs(ClickButton("OK"))

        fix.ProcessFile()

        ' The output is written to the application folder, with "-Modified" added to the input's
        ' name.
        Dim strModified As String = File.ReadAllText(Path.Combine(strApplicationFolder, "claim-Modified.txt"))
        ' NM1*DK, N3 and N4 follow the REF, and SE01 rises from 7 to 10 for the three added
        ' segments. The output joins segments with no line breaks.
        Assert.Contains("~CLM*PATIENT1*125.50***12:B:1*Y*A*Y*Y~REF*6R*1~NM1*DK*1*DOE*JOHN****XX*1234567890~N3*1 MAIN ST~N4*SPRINGFIELD*IL*62701~SE*10*10001~GE*1*1~", strModified)
        Assert.EndsWith("~GE*1*1~IEA*1*000000001~", strModified)

        ' A claim file that can't be read stops the run at its error.
        Dim intShown As Integer = 0
        Dim answer As Action(Of Form) = Sub(dialog)
                                            intShown += 1
                                            dialog.Close()
                                        End Sub
        ' Two answers are offered, but only one dialog may appear.
        Dim messages As Timer = AnswerDialogs(answer, answer)
        fix.txtClaimFile.Text = Path.Combine(strApplicationFolder, "missing.txt")
        fix.ProcessFile()
        messages.Stop()

        Assert.False(File.Exists(Path.Combine(strApplicationFolder, "missing-Modified.txt")))
        Assert.Equal(1, intShown)
    End Sub

End Class
