Imports System.Management

Friend Module CustumFunctions

    ''' <summary>
    ''' Trims the input, then cuts it to its first ln characters or adds ch on the left until it is
    ''' ln long, e.g. PadL(" 42 ", "0", 5) gives "00042" and PadL("abcdef", "0", 3) gives "abc". ln
    ''' is a Byte, so widths run from 0 to 255.
    ''' </summary>
    Public Function PadL(ByVal str As String, ByVal ch As String, ByVal ln As Byte) As String

        str = Trim(str)
        Dim strLen As Integer = Len(str)

        If strLen > ln Then

            str = Left$(str, ln)

        Else

            Do Until strLen = ln
                '//Ok An Extra Function Call..But This Was The Easiest Way To 
                ' Ensure That It Works With a Multibyte Character Set
                str = ch & str
                strLen = Len(str)

            Loop

        End If

        Return str

    End Function

    ''' <summary>
    ''' Same trim and cut as PadL, but the padding goes on the right, e.g. PadR("7", " ", 3) gives
    ''' "7  ".
    ''' </summary>
    Public Function PadR(ByVal str As String, ByVal ch As String, ByVal ln As Byte) As String

        str = Trim(str)
        Dim strLen As Integer = Len(str)

        If strLen > ln Then

            str = Left$(str, ln)

        Else

            Do Until strLen = ln

                str = str & ch
                strLen = Len(str)

            Loop

        End If

        Return str

    End Function

    Public Function CharsLeftOfValue(ByVal TextField As String, ByVal CharValue As String) As String
        '//Determines Position Of Char/String In an Expression ie charsleft(list!employeename,",")
        '//This Would Be Useful For Obtaining -LastName from "LastName, FirstName"
        Dim ParsePoint As Integer


        ParsePoint = InStr(TextField, CharValue)

        If ParsePoint <> 0 Then
            ' InStr is 1-based, so ParsePoint - 1 characters come before the match: "Jones,John"
            ' with "," gives 6, and Left takes 5 characters, "Jones". When there is no match the
            ' result is blank, not the whole text.
            CharsLeftOfValue = Left(TextField, ParsePoint - 1)
        Else
            CharsLeftOfValue = ""
        End If

    End Function


    Public Function CharsRightOfValue(ByVal TextField As String, ByVal CharValue As String) As String
        Dim ParsePoint As Integer
        Dim FullVal As Integer
        '//Returns CharsRight of Value In String i.e.;
        ' CharsRight(list!employeename,",")
        ' where  employeename = Jones,John
        ' would return  John

        ParsePoint = InStr(TextField, CharValue)
        FullVal = Len(TextField)
        If ParsePoint <> 0 And FullVal > 0 Then
            ' For "Jones,John" the length is 10 and ParsePoint is 6, so the last 4 characters,
            ' "John", are kept.
            CharsRightOfValue = Right(TextField, FullVal - ParsePoint)
        Else
            CharsRightOfValue = ""
        End If

    End Function

    Public Function NoNull(ByVal Item As Object, Optional ByVal cDataType As Char = Chr(0)) As String
        '//Excepts This Item And Returns either A BlankString For Nulls OR 
        ' ZERO if cDataType=N

        If IsDBNull(Item) Then
            ' The check is case sensitive, so only an upper case "N" gives "0". The default Chr(0)
            ' gives a blank.
            If cDataType = "N" Then '/IF NUMERIC DATA TYPE RETURN ZERO
                NoNull = "0"
            Else
                NoNull = ""
            End If
        Else
            NoNull = Item
        End If

    End Function


    ''' <summary>
    ''' A value of only spaces counts as blank. Any other value is returned trimmed.
    ''' </summary>
    Public Function BlankToZero(ByVal str As String) As String
        '//Returns ZERO if Value is Blank
        '//Used for SQL Insert of Numeric Field
        If Trim(str) = "" Then
            BlankToZero = "0"
        Else
            BlankToZero = Trim(str)

        End If
    End Function


    ''' <summary>
    ''' str is changed in place. For "ABCDEF" with NumChars 2 it returns "AB" and leaves "CDEF".
    ''' Only the returned part is trimmed, and asking for more characters than str holds empties it.
    ''' </summary>
    Public Function ParseString(ByRef str As String, ByVal NumChars As Short) As String
        '//Returns First NumChars of String
        '//Strips First NumChars From str 
        '//Only Call With a String Length > 0
        Dim lcLen As Short
        Dim ltVal As String

        lcLen = Len(str)

        '//Gets the first NumChars
        ltVal = Left(str, NumChars)

        '//Strips out the characters just retrieved from the original value
        If (lcLen - NumChars) < 0 Then
            str = ""
            ParseString = Trim(ltVal)
            Exit Function
        Else
            str = Right(str, lcLen - NumChars)
            ParseString = Trim(ltVal)
        End If

    End Function

    Public Function GetCDDriveLetter() As String
        '//Returns the device ID of the CD ROM drive (DriveType 5)
        Dim sDrive As String
        Dim mo As ManagementObject
        Dim query As SelectQuery
        Dim scope As New ManagementScope(ManagementPath.DefaultPath)

        query = New SelectQuery("Win32_LogicalDisk")
        Using searcher As New ManagementObjectSearcher(scope, query)
        sDrive = String.Empty

        ' The loop does not stop at the first match, so with several CD drives the last one listed
        ' wins. With none the result is blank.
        Using results As ManagementObjectCollection = searcher.Get()
        For Each mo In results
            If mo("DriveType").ToString() = 5.ToString() Then
                sDrive = mo("DeviceID").ToString()
            End If
            mo.Dispose()
        Next
        End Using
        End Using

        Return sDrive
    End Function

    ''' <summary>
    ''' For "a,b,c" with "," it returns "a" and leaves "b,c". When the delimiter is absent the whole
    ''' line comes back and lcLine is not shortened, so a calling loop has to stop on its own.
    ''' </summary>
    Public Function GetNextField(ByRef lcLine As String, ByVal Delimiter As String) As Object
        Dim ParsePoint As Short
        ParsePoint = InStr(lcLine, Delimiter)
        If ParsePoint = 0 Then
            GetNextField = lcLine
        Else
            GetNextField = Left(lcLine, ParsePoint - 1)
            lcLine = Right(lcLine, Len(lcLine) - ParsePoint)
        End If
    End Function

    ''' <summary>
    ''' Counts by walking every record. Afterwards the cursor is back on the first record, not where
    ''' it started.
    ''' </summary>
    Public Function RecordCount(ByRef rs As ADODB.Recordset) As Integer
        Dim lcCount As Integer

        If rs.EOF = False Then
            '//If Not Empty
            Do While rs.EOF <> True
                lcCount = lcCount + 1
                rs.MoveNext()
            Loop
            '//Reposition To 1st Record
            rs.MoveFirst()
            RecordCount = lcCount
        Else
            '//Empty
            RecordCount = 0
        End If
    End Function

End Module
