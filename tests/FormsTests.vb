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
                          ControlsOf(question).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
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

End Class
