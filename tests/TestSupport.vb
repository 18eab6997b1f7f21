' The program's state is shared (modMain's settings, the current folder), so tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Sets the program up in a new temporary folder, as frmMain's load does in the application folder,
''' and writes the X12 files and clearinghouse accounts that the tests use.
''' </summary>
Friend Module TestSupport

    Friend Function NewProgramFolder() As String
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "FenleTia.Tests", Guid.NewGuid().ToString("N"))
        Dim folder = Function(strName As String) Directory.CreateDirectory(Path.Combine(strFolder, strName)).FullName

        Directory.CreateDirectory(strFolder)
        Directory.SetCurrentDirectory(strFolder)
        strApplicationFolder = strFolder
        strArchiveFilesFolder = folder("Archive Files")
        strLogFilesFolder = folder("Log Files")
        strReceivedFilesFolder = folder("Received Files")
        strRemittanceFilesFolder = folder("Remittance Files")
        strReportFilesFolder = folder("Report Files")
        strTempFilesFolder = folder("Temp Files")
        strTransmittedFilesFolder = folder("Transmitted Files")
        strUploadFilesFolder = folder("Upload Files")
        strLogFileName = Path.Combine(strLogFilesFolder, "LogFile.txt")
        objMyINI = New MyINIClass(Path.Combine(strFolder, "FenleTia.ini"))
        intRemitFolderOption = 1
        blnExtractNOAReports = False
        blnConvertNPI2EDICode = False
        blnMedicalMessageTypeOnly = False
        useTestServer = False
        intERAReports = 0
        intEOBReports = 0
        intNOAReportCount = 0
        For Each fileNames As List(Of String) In {eobFileNames, type277FileNames, type999FileNames, type999ErrorFileNames}
            fileNames.Clear()
        Next
        Return strFolder
    End Function

    ''' <summary>
    ''' An 837 file of the implementation guide given, sent by 911294999 to 133052274, with one
    ''' transaction set of one claim. seCount replaces the set's SE01 of 6.
    ''' </summary>
    Friend Function Claim837(strGuide As String, Optional intSeCount As Integer = 6) As String
        Return "ISA*00*          *00*          *ZZ*911294999      *ZZ*133052274      *261215*1200*^*00501*000000001*0*P*:~" & vbCrLf &
               "GS*HC*911294999*133052274*20261215*1200*1*X*" & strGuide & "~" & vbCrLf &
               "ST*837*0001*" & strGuide & "~" & vbCrLf &
               "BHT*0019*00*1*20261215*1200*CH~" & vbCrLf &
               "NM1*41*2*DENTAL OFFICE*****46*911294999~" & vbCrLf &
               "NM1*40*2*CLEARINGHOUSE*****46*133052274~" & vbCrLf &
               "CLM*PATIENT1*125.50***11:B:1*Y*A*Y*Y~" & vbCrLf &
               "SE*" & intSeCount & "*0001~" & vbCrLf &
               "GE*1*1~" & vbCrLf &
               "IEA*1*000000001~" & vbCrLf
    End Function

    ''' <summary>
    ''' A response or remittance file with one transaction set of the type given and its body.
    ''' </summary>
    Friend Function X12File(strType As String, strBody As String) As String
        Return "ISA*00*          *00*          *ZZ*133052274      *ZZ*911294888      *261215*1200*^*00501*000000002*0*P*:~" &
               "GS*XX*133052274*911294888*20261215*1200*2*X*005010~ST*" & strType & "*0001~" & strBody & "~SE*9*0001~GE*1*2~IEA*1*000000002~"
    End Function

    ''' <summary>
    ''' Adds an account to the stand-in clearinghouse in the current folder and returns its folder,
    ''' which holds Inbox and Outbox.
    ''' </summary>
    Friend Function AddAccount(strPartner As String, strUserId As String, strPassword As String, Optional strFlags As String = "") As String
        Dim strServer As String = Path.Combine("ClearingHouse", strPartner)
        Directory.CreateDirectory(Path.Combine(strServer, strUserId, "Inbox"))
        Directory.CreateDirectory(Path.Combine(strServer, strUserId, "Outbox"))
        File.AppendAllText(Path.Combine(strServer, "accounts.txt"), strUserId & "," & strPassword & If(strFlags = "", "", "," & strFlags) & vbCrLf)
        Return Path.GetFullPath(Path.Combine(strServer, strUserId))
    End Function

    ''' <summary>
    ''' The program's default form instances, the ones its modules use.
    ''' </summary>
    Friend Function Forms() As Global.FenleTia.My.MyProject.MyForms
        Return Global.FenleTia.My.MyProject.Forms
    End Function

    ''' <summary>
    ''' Answers the modal dialogs that the code under test shows, in turn, from a timer on the
    ''' thread that shows them. Each answer must close its dialog. The timer it returns stops after
    ''' the last answer.
    ''' </summary>
    Friend Function AnswerDialogs(ParamArray answers() As Action(Of Form)) As Timer
        Dim waiting As New Queue(Of Action(Of Form))(answers)
        Dim answered As New List(Of Form)
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick,
            Sub()
                Dim dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso Not answered.Contains(f))
                If dialog Is Nothing Then Return
                answered.Add(dialog)
                If waiting.Count = 1 Then timer.Stop()
                waiting.Dequeue()(dialog)
            End Sub
        timer.Start()
        Return timer
    End Function

    ''' <summary>
    ''' An answer that clicks the dialog's button of that text, such as a MsgBox's OK or Yes.
    ''' </summary>
    Friend Function ClickButton(strText As String) As Action(Of Form)
        Return Sub(dialog) ControlsOf(dialog).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = strText).PerformClick()
    End Function

    Friend Function ControlsOf(objParent As Control) As IEnumerable(Of Control)
        Return objParent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(ControlsOf(c)))
    End Function

    Friend Function FilesIn(strFolder As String) As String()
        Return Directory.GetFiles(strFolder, "*", SearchOption.AllDirectories)
    End Function

End Module
