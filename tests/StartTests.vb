''' <summary>
''' Starts the program and checks its start-up work and the settings code it relies on. One test
''' runs a copy of the built program under mono in a new temporary folder, then reads back the
''' settings file and folders it creates. The others call NewProgramFolder and drive the main form,
''' MyINIClass and UpdateINIFile directly, checking the files left behind.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub ProgramStartsAndWritesItsSettingsAndFolders()
        ' A new folder per run means the program starts with no settings file and must write every
        ' default.
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "FenleTia.Tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strFolder)
        ' The program and its libraries are copied, so it runs from, and writes into, that folder.
        For Each strFile As String In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory).Where(Function(f) f.EndsWith(".dll") OrElse Path.GetFileName(f).StartsWith("FenleTia.exe"))
            File.Copy(strFile, Path.Combine(strFolder, Path.GetFileName(strFile)))
        Next
        Dim strIni As String = Path.Combine(strFolder, "FenleTia.ini")
        Dim strSettings As String = ""

        Using program As Process = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(strFolder, "FenleTia.exe") & """") With {.UseShellExecute = False})
            Try
                Dim datGiveUp As Date = Now.AddSeconds(60)
                ' The settings file is polled every half second for up to 60 seconds until
                ' "7ZIPLocation=" appears. An IOException while the program still has the file
                ' open just means another try.
                Do Until strSettings.Contains("7ZIPLocation=") OrElse Now > datGiveUp
                    Threading.Thread.Sleep(500)
                    Try
                        strSettings = File.ReadAllText(strIni)
                    Catch ex As IOException
                    End Try
                Loop
                ' Two more seconds must pass with the program still running, so start-up did not
                ' fail right after writing.
                Threading.Thread.Sleep(2000)
                Assert.False(program.HasExited)
            Finally
                ' The program is killed even when an assertion fails.
                program.Kill()
            End Try
        End Using

        For Each strSetting As String In {"VISION_SUITE_SITE=http://access.emdeon.com/", "MULTIUSER_MODE=False", "ALLOW_ERA_DOWNLOAD=True", "SCHOOL=UNKNOWN", "7ZIPLocation="}
            Assert.Contains(strSetting, strSettings)
        Next
        For Each strName As String In {"Archive Files", "Log Files", "Received Files", "Remittance Files", "Report Files", "Temp Files", "Transmitted Files", "Upload Files"}
            Assert.True(Directory.Exists(Path.Combine(strFolder, strName)), strName)
            ' Each folder must exist and be written to the settings as the program folder, then
            ' "\", then the folder name.
            Assert.Contains("=" & strFolder & "\" & strName, strSettings)
        Next
    End Sub

    <Fact>
    Public Sub UploadFilesAreCountedAndListedByClaimType()
        NewProgramFolder()
        File.WriteAllText(Path.Combine(strUploadFilesFolder, "dental.txt"), Claim837("005010X224A2"))
        File.WriteAllText(Path.Combine(strUploadFilesFolder, "professional.txt"), Claim837("005010X222A1"))
        File.WriteAllText(Path.Combine(strUploadFilesFolder, "unknown.txt"), "not a claim file")

        Forms.frmMain.PopulateUploadFileData()

        ' Each count shows two digits, so one file reads "01".
        Assert.Equal({"01", "01", "01"}, {Forms.frmMain.lblMedicalCount.Text, Forms.frmMain.lblDentalCount.Text, Forms.frmMain.lblUnknownCount.Text})
        ' What each count's file list shows.
        For Each listed In {Tuple.Create(TypeOfFile.MedicalClaimFiles, "professional.txt"), Tuple.Create(TypeOfFile.DentalClaimFiles, "dental.txt"), Tuple.Create(TypeOfFile.UnknownFiles, "unknown.txt")}
            ' Each file list shows only the file of its type.
            Forms.frmFileList.PopulateListBox(strUploadFilesFolder, listed.Item1)
            Assert.Equal({listed.Item2}, Forms.frmFileList.objTreeView.Nodes.Cast(Of TreeNode).Select(Function(node) node.Text))
        Next

        ' Deleting a file from the list leaves the refresh timer off while auto refresh is off.
        Forms.frmMain.lstFileList.SelectedItem = "unknown.txt"
        ' Yes confirms the delete.
        AnswerDialogs(ClickButton("Yes"))
        Forms.frmMain.itmDelete.PerformClick()
        Assert.False(File.Exists(Path.Combine(strUploadFilesFolder, "unknown.txt")))
        ' With auto refresh off, the delete leaves the refresh timer stopped.
        Assert.False(Forms.frmMain.objUploadFilesTimer.Enabled)
    End Sub

    <Fact>
    Public Sub SettingsFileFollowsTheWindowsRules()
        Dim strFile As String = Path.Combine(NewProgramFolder(), "rules.ini")
        Dim objIni As New MyINIClass(strFile)

        objIni.WriteTrueBoolean("Options", "Flag", False)
        ' The appended lines land in the Options section after Flag=False, with "Url" written with
        ' spaces around "=".
        File.AppendAllText(strFile, "Url = http://host/?a=b" & vbCrLf & "Empty=" & vbCrLf & "Count=42 files" & vbCrLf & "[Other]" & vbCrLf & "Url=other" & vbCrLf)

        ' Section and key match whatever their case, the spaces around "=" are trimmed, and the
        ' value keeps everything after the first "=".
        Assert.Equal("http://host/?a=b", objIni.ReadString("OPTIONS", "url", "default"))
        ' An empty value reads as the default, the same as a missing key.
        Assert.Equal("default", objIni.ReadString("Options", "Empty", "default"))
        Assert.Equal("default", objIni.ReadString("Options", "Missing", "default"))
        ' "42 files" reads as its leading 42. "False" has no leading integer, so it reads as 0,
        ' not the default 7.
        Assert.Equal(42, objIni.ReadInteger("options", "COUNT", 7))
        Assert.Equal(0, objIni.ReadInteger("Options", "Flag", 7))
        Assert.Equal(7, objIni.ReadInteger("Options", "Missing", 7))
        Assert.False(objIni.ReadTrueBoolean("Options", "Flag", True))

        ' Rewriting keeps the key's own spelling and replaces only what follows "=", so "Count=42
        ' files" becomes "Count=5".
        objIni.WriteInteger("OPTIONS", "count", 5)
        objIni.WriteString("New", "Key", "value")
        ' Deleting removes the whole "Url = ..." line from Options and leaves the Url in Other.
        objIni.DeleteEntry("options", "URL")

        ' The new section goes at the end of the file.
        Assert.Equal({"[Options]", "Flag=False", "Empty=", "Count=5", "[Other]", "Url=other", "[New]", "Key=value"}, File.ReadAllLines(strFile))
    End Sub

    <Fact>
    Public Sub OnlyWholeOldFlagValuesBecomeTrueOrFalse()
        Dim strFile As String = Path.Combine(NewProgramFolder(), "old.ini")
        File.WriteAllText(strFile, "[OPTIONS]" & vbCrLf & "SUBMIT_CLAIMS=-1" & vbCrLf & "MULTIUSER_MODE=0" & vbCrLf & "[SECURITY]" & vbCrLf & "ORGANIZATION_ID=0042" & vbCrLf & "USER_ID=-123" & vbCrLf & "LAST=0")

        ' Exactly -1 becomes True and exactly 0 becomes False in any section, including LAST=0
        ' under SECURITY. 0042 and -123 stay as they are.
        Forms.frmMain.UpdateINIFile(strFile)

        Assert.Equal({"[OPTIONS]", "SUBMIT_CLAIMS=True", "MULTIUSER_MODE=False", "[SECURITY]", "ORGANIZATION_ID=0042", "USER_ID=-123", "LAST=False"}, File.ReadAllLines(strFile))
    End Sub

End Class
