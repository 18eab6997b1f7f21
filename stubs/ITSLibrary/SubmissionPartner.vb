' Stand-in for ITSLibrary, the clearinghouse library that no registry serves: the partners' names.

Imports ITSLibrary.Enum

Public Class SubmissionPartner

    ''' <summary>
    ''' The names in the order of the main window's dental combo box.
    ''' </summary>
    Public Shared Function GetDentalName(submitTo As SubmitTo) As String
        Return {"Change Healthcare", "DentalXChange", "DentalXChange (Portal)"}(submitTo)
    End Function

    Public Shared Function GetMedicalName(submitTo As SubmitTo) As String
        Return {"Change Healthcare", "DentalXChange (TriZetto)"}(submitTo)
    End Function

End Class
