' Stand-in for ITSLibrary, the clearinghouse library that no registry serves: its reader of the 999
' acknowledgments that come back for a claim file.

Namespace ResponseUtilityFor999Files

    Public Class ParserFor999Files

        ''' <summary>
        ''' Moves each 999 file of the received folder into the archive folder with a CSV beside it,
        ''' one row a transaction set, and adds (accepted, new path, CSV path) to the results. False
        ''' when a CSV can't be written.
        ''' </summary>
        Public Function Process999FileOnTheFly(strArchiveFolder As String, strReceivedFolder As String, results As List(Of Tuple(Of Boolean, String, String))) As Boolean
            For Each strFile As String In Directory.GetFiles(strReceivedFolder).OrderBy(Function(f) f)
                If X12Manipulator.TransactionType(strFile) <> "999" Then Continue For

                Dim rows As New List(Of String) From {X12Manipulator.CsvLine("Set Id", "Control Number", "Status", "Errors")}
                Dim strSetId As String = "", strControlNumber As String = "", strAcknowledgment As String = ""
                Dim errors As New List(Of String)
                For Each segment As String() In X12Manipulator.ReadSegments(strFile)
                    Dim element = Function(intIndex As Integer) X12Manipulator.Element(segment, intIndex)
                    Select Case segment(0)
                        Case "AK2"
                            strSetId = element(1)
                            strControlNumber = element(2)
                            errors.Clear()
                        Case "IK3"
                            errors.Add("segment " & element(1) & " at " & element(2) & ": error " & element(4))
                        Case "IK4"
                            errors.Add("element " & element(1) & ": error " & element(3))
                        Case "IK5"
                            rows.Add(X12Manipulator.CsvLine(strSetId, strControlNumber, element(1), String.Join("; ", errors)))
                        Case "AK9"
                            strAcknowledgment = element(1)
                    End Select
                Next

                Dim strNewPath As String = X12Manipulator.UniqueName(strArchiveFolder, Path.GetFileName(strFile))
                Dim strCsvFile As String = strNewPath & ".csv"
                Try
                    File.WriteAllLines(strCsvFile, rows)
                Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
                    Return False
                End Try
                File.Move(strFile, strNewPath)
                results.Add(Tuple.Create(strAcknowledgment = "A" OrElse strAcknowledgment = "E", strNewPath, strCsvFile))
            Next
            Return True
        End Function

    End Class

End Namespace
