' Stand-in for ITSLibrary, the clearinghouse library that no registry serves: its enumerations.

Namespace [Enum]

    ''' <summary>
    ''' The partner a request goes to. The main window stores its combo box indexes as these values.
    ''' </summary>
    Public Enum SubmitTo
        ChangeHealthcare = 0
        Medical = 0
        DentalXChange = 1
        Dental = 1
        DentalXChangePortal = 2
        DxcPortal = 2
        MedicalAndDental = 2
    End Enum

    Public Enum ClaimType
        UNKNOWN = 0
        MEDICAL = 1
        MedicalClaim = 1
        DENTAL = 2
        DentalClaim = 2
        ERA = 3
        Payment = 3
        INVALID = 4
    End Enum

    Public Enum ApiMode
        Validate
        Send
        Receive
        Both
    End Enum

    Public Enum ReceiveType
        ALL
        RESPONSE_ONLY
        ERA_ONLY
    End Enum

End Namespace
