''' <summary>
''' Wraps the Windows profile API to read and write keys in one INI file, whose path is fixed when
''' the object is created. Each write goes through WriteString, which calls
''' WritePrivateProfileString and then Flush; DeleteEntry writes without flushing. Booleans have two
''' stored forms: WriteBoolean stores -1 or 0, and WriteTrueBoolean stores True or False.
''' MyListControlClass pairs a numeric ID and a data string with display text for list controls.
''' </summary>
Public Class MyINIClass
    Private strFilename As String

#Region "DllImports"


#End Region

    Public Sub New(ByVal Filename As String)
        strFilename = Filename
    End Sub

    Public ReadOnly Property FileName() As String
        Get
            Return strFilename
        End Get
    End Property

    Public Function ReadString(ByVal Section As String, ByVal Key As String, ByVal [Default] As String) As String
        ' GetPrivateProfileString returns the count of characters copied, at most 511 here once
        ' the terminator takes its place. A key with an empty value also returns 0, so it yields
        ' Default just as a missing key does.
        Dim sb As New System.Text.StringBuilder(512)
        Dim i As Integer = GetPrivateProfileString(Section, Key, [Default], sb, sb.Capacity, strFilename)
        If i > 0 Then
            Return Left$(sb.ToString, i)
        Else
            Return [Default]
        End If
    End Function

    Public Function ReadInteger(ByVal Section As String, ByVal Key As String, ByVal [Default] As Integer) As Integer
        Return GetPrivateProfileInt(Section, Key, [Default], strFilename)
    End Function

    Public Function ReadTrueBoolean(ByVal Section As String, ByVal Key As String, ByVal [Default] As Boolean) As Boolean
        Dim strBooleanValue As String
        Dim sb As New System.Text.StringBuilder(256)
        Dim i As Integer

        ' CStr of a Boolean gives "True" or "False". A missing key passes that text back through
        ' the API, and the comparison below then recovers Default.
        strBooleanValue = CStr([Default])

        i = GetPrivateProfileString(Section, Key, strBooleanValue, sb, sb.Capacity, strFilename)

        If i > 0 Then
            ' Only True or -1 count as true; 1 or any other text reads as False.
            Return (Left$(sb.ToString, i) = "True" Or Left$(sb.ToString, i) = "-1")
        Else
            Return [Default]
        End If
    End Function

    Public Sub WriteTrueBoolean(ByVal Section As String, ByVal Key As String, ByVal Value As Boolean)
        If Value Then WriteString(Section, Key, "True")
        If Value = False Then WriteString(Section, Key, "False")
        Flush()
    End Sub

    Public Function ReadBoolean(ByVal Section As String, ByVal Key As String, ByVal [Default] As Boolean) As Boolean
        ' GetPrivateProfileInt parses the value as an integer, and CBool maps any nonzero result
        ' to True, so 1 and -1 both read True. The text True written by WriteTrueBoolean does not
        ' parse as a number and reads False. CInt(True) is -1.
        ReadBoolean = CBool(GetPrivateProfileInt(Section, Key, CInt([Default]), strFilename))
    End Function

    Public Sub WriteString(ByVal Section As String, ByVal Key As String, ByVal Value As String)
        WritePrivateProfileString(Section, Key, Value, strFilename)
        Flush()
    End Sub

    Public Sub WriteInteger(ByVal Section As String, ByVal Key As String, ByVal Value As Integer)
        WriteString(Section, Key, CStr(Value))
        Flush()
    End Sub

    Public Sub WriteBoolean(ByVal Section As String, ByVal Key As String, ByVal Value As Boolean)
        WriteString(Section, Key, CStr(CInt(Value)))
        Flush()
    End Sub

    ''' <summary>
    ''' Calls FlushPrivateProfileString with only the file name given. Every write method ends with
    ''' this call.
    ''' </summary>
    Private Sub Flush()
        FlushPrivateProfileString(Nothing, Nothing, Nothing, strFilename)
    End Sub

    Public Sub DeleteEntry(ByVal Section As String, ByVal Key As String)
        ' A Nothing value makes WritePrivateProfileString remove the key; unlike the write
        ' methods, no Flush follows.
        WritePrivateProfileString(Section, Key, Nothing, strFilename)

    End Sub

End Class

Public Class MyListControlClass

    Public lngItemID As Long
    Public strItemData As String
    Public strItemText As String

    Sub New(ByVal lngValue As Long, ByVal strData As String, ByVal strValue As String)
        lngItemID = lngValue
        strItemData = strData
        strItemText = strValue
    End Sub

    Function ItemID() As Long
        ItemID = lngItemID
    End Function

    Function ItemData() As Long
        ' CLng converts the data string, so text that is not a number throws an
        ' InvalidCastException.
        ItemData = CLng(strItemData)
    End Function

    Overrides Function ToString() As String
        ' List and combo boxes display an item's ToString, so strItemText is what appears, while
        ' the ID and data stay with the item.
        ToString = strItemText
    End Function

End Class
