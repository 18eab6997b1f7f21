' Stand-in for ITSLibrary, the clearinghouse library that no registry serves: its work on X12 files.
' Segments end with "~" and elements are split by "*".

Public Class X12Manipulator

    ''' <summary>
    ''' Holds the last transaction set control number given out, in the current folder, so that a
    ''' later submission never gets the same one.
    ''' </summary>
    Private Const strControlNumberFile As String = "TransactionSetControlNumber.txt"

    Friend Shared Function ReadSegments(strFileName As String) As List(Of String())
        Dim segments As New List(Of String())
        For Each strSegment As String In File.ReadAllText(strFileName).Split("~"c)
            strSegment = strSegment.Trim()
            If strSegment <> "" Then segments.Add(strSegment.Split("*"c))
        Next
        Return segments
    End Function

    Friend Shared Function Element(segment() As String, intIndex As Integer) As String
        If intIndex < segment.Length Then Return segment(intIndex).Trim()
        Return ""
    End Function

    ''' <summary>
    ''' ST01 of the file's first transaction set ("835", "277", "999", ...), or "" for a file that
    ''' is not X12.
    ''' </summary>
    Friend Shared Function TransactionType(strFileName As String) As String
        For Each segment As String() In ReadSegments(strFileName)
            If segment(0) = "ST" Then Return Element(segment, 1)
        Next
        Return ""
    End Function

    Friend Shared Function CsvLine(ParamArray fields() As String) As String
        Return String.Join(",", fields.Select(Function(strField) """" & strField.Replace("""", """""") & """"))
    End Function

    ''' <summary>
    ''' A path in the folder for the file name, numbered "name (2).ext" and up when it is taken.
    ''' </summary>
    Friend Shared Function UniqueName(strFolder As String, strFileName As String) As String
        Directory.CreateDirectory(strFolder)
        Dim strPath As String = Path.Combine(strFolder, strFileName)
        Dim intCount As Integer = 1
        While File.Exists(strPath)
            intCount += 1
            strPath = Path.Combine(strFolder, Path.GetFileNameWithoutExtension(strFileName) & " (" & intCount & ")" & Path.GetExtension(strFileName))
        End While
        Return strPath
    End Function

    ''' <summary>
    ''' True when the file can't be created or opened for writing; a file that doesn't exist yet is
    ''' created for the test and removed again.
    ''' </summary>
    Public Shared Function IsFileInUse(strFileName As String) As Boolean
        Dim blnExisted As Boolean = File.Exists(strFileName)
        Try
            File.Open(strFileName, FileMode.OpenOrCreate, FileAccess.Write, FileShare.None).Dispose()
            If Not blnExisted Then File.Delete(strFileName)
            Return False
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Checks the 837 file's envelopes, set trailers and claims, and writes one CSV row a problem.
    ''' True when there is none.
    ''' </summary>
    Public Shared Function PreSubmissionValidation(strClaimFile As String, strCsvFile As String) As Boolean
        Dim rows As New List(Of String) From {CsvLine("Set Control Number", "Segment Number", "Segment", "Problem")}
        Dim segments As List(Of String()) = ReadSegments(strClaimFile)
        Dim strSetNumber As String = ""
        Dim intSetStart As Integer = 0
        Dim intSets As Integer = 0
        Dim strInterchangeNumber As String = ""

        For intIndex As Integer = 0 To segments.Count - 1
            Dim segment As String() = segments(intIndex)
            Dim strSegmentNumber As String = CStr(intIndex + 1)
            Dim addProblem = Sub(strProblem As String) rows.Add(CsvLine(strSetNumber, strSegmentNumber, String.Join("*", segment), strProblem))
            Select Case segment(0)
                Case "ISA"
                    strInterchangeNumber = Element(segment, 13)
                Case "GS"
                    intSets = 0
                Case "ST"
                    strSetNumber = Element(segment, 2)
                    intSetStart = intIndex
                    intSets += 1
                Case "CLM"
                    If Element(segment, 1) = "" Then addProblem("CLM01 claim id is missing")
                    If Not IsNumeric(Element(segment, 2)) Then addProblem("CLM02 charge is not numeric")
                Case "SE"
                    Dim intCount As Integer = intIndex - intSetStart + 1
                    If Element(segment, 1) <> CStr(intCount) Then addProblem("SE01 does not equal the segment count " & intCount)
                    If Element(segment, 2) <> strSetNumber Then addProblem("SE02 does not equal ST02 " & strSetNumber)
                    strSetNumber = ""
                Case "GE"
                    If Element(segment, 1) <> CStr(intSets) Then addProblem("GE01 does not equal the number of sets " & intSets)
                Case "IEA"
                    If Element(segment, 2) <> strInterchangeNumber Then addProblem("IEA02 does not equal ISA13 " & strInterchangeNumber)
            End Select
        Next

        File.WriteAllLines(strCsvFile, rows)
        Return rows.Count = 1
    End Function

    Public Shared Sub ReplaceSubmitterId(strFileName As String, strOldId As String, strNewId As String)
        ReplaceText(strFileName, strOldId, strNewId)
    End Sub

    Public Shared Sub ReplaceReceiverId(strFileName As String, strOldId As String, strNewId As String)
        ReplaceText(strFileName, strOldId, strNewId)
    End Sub

    Private Shared Sub ReplaceText(strFileName As String, strOldText As String, strNewText As String)
        File.WriteAllText(strFileName, File.ReadAllText(strFileName).Replace(strOldText, strNewText))
    End Sub

    ''' <summary>
    ''' Gives each set a new control number in ST02 and SE02 and returns the old ones in order. The
    ''' rest of the file keeps its layout.
    ''' </summary>
    Public Shared Function ReplaceTransactionNumbersWithUniqueIdentifier(strFileName As String) As List(Of String)
        Dim oldNumbers As New List(Of String)
        Dim parts As String() = File.ReadAllText(strFileName).Split("~"c)
        Dim intLast As Integer = 0
        Dim strNewNumber As String = ""

        If File.Exists(strControlNumberFile) Then intLast = CInt(Val(File.ReadAllText(strControlNumberFile)))

        For intIndex As Integer = 0 To parts.Length - 1
            Dim segment As String() = parts(intIndex).Split("*"c)
            If segment.Length < 3 Then Continue For
            Select Case segment(0).Trim()
                Case "ST"
                    ' 4 to 9 digits, as ST02 allows.
                    intLast = If(intLast < 1000 OrElse intLast >= 999999999, 1000, intLast + 1)
                    strNewNumber = CStr(intLast)
                    oldNumbers.Add(segment(2))
                Case "SE"
                Case Else
                    Continue For
            End Select
            segment(2) = strNewNumber
            parts(intIndex) = String.Join("*", segment)
        Next

        File.WriteAllText(strFileName, String.Join("~", parts))
        File.WriteAllText(strControlNumberFile, CStr(intLast))
        Return oldNumbers
    End Function

    ''' <summary>
    ''' Lists the claim statuses of the 277 files in the received folder in the CSV file, and moves
    ''' each file into the folder's "Processed 277 Files" subfolder. True when there was one.
    ''' </summary>
    Public Shared Function Process277ResponseFiles(strReceivedFolder As String, strCsvFile As String, fileNames As List(Of String)) As Boolean
        Dim rows As New List(Of String) From {CsvLine("File", "Claim Id", "Status", "Amount")}
        Dim intFiles As Integer = 0

        For Each strFile As String In Directory.GetFiles(strReceivedFolder).OrderBy(Function(f) f)
            If TransactionType(strFile) <> "277" Then Continue For
            Dim strClaimId As String = ""
            For Each segment As String() In ReadSegments(strFile)
                If segment(0) = "TRN" Then strClaimId = Element(segment, 2)
                If segment(0) = "STC" Then rows.Add(CsvLine(Path.GetFileName(strFile), strClaimId, Element(segment, 1), Element(segment, 4)))
            Next
            fileNames.Add(Path.GetFileName(strFile))
            File.Move(strFile, UniqueName(Path.Combine(strReceivedFolder, "Processed 277 Files"), Path.GetFileName(strFile)))
            intFiles += 1
        Next

        If intFiles = 0 Then Return False
        File.WriteAllLines(strCsvFile, rows)
        Return True
    End Function

End Class
