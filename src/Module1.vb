''' <summary>
''' Shared helpers for the app's Windows forms: public fields hold session values and a message
''' table, text helpers build and check date, time and serial strings, and two routines work on
''' FlexGrid columns. LoadMessage must run before getMessage, check_date or check_time. Until then
''' errorarry is Nothing, so UBound in getMessage throws.
''' </summary>
Public Module Module1
    ''' <summary>
    ''' Each entry is "ID,text". getMessage matches the first five characters and reads text from
    ''' position seven, so IDs are assumed to be five characters.
    ''' </summary>
    Public errorarry() As String
    Public view_doctype As String
    Public limitButtons As String
    Public userid As String
    Public username As String
    Public next_wpage As String
    Public wipcon_site As String
    Public engcon_site As String

    ''' <summary>
    ''' Adds one and pads to four digits, e.g. "0041" gives 42, returned as "0042". Results of 1000
    ''' or more come back unpadded, and non-numeric input makes CInt throw.
    ''' </summary>
    Public Function IncSNO(ByVal STSNO) As String
        Dim c1, a As Object
        a = CInt(STSNO) + 1
        c1 = CStr(a)
        If a < 10 Then
            IncSNO = "000" & c1
        ElseIf a < 100 Then
            IncSNO = "00" & c1
        ElseIf a < 1000 Then
            IncSNO = "0" & c1
        Else
            IncSNO = c1
        End If

    End Function
    ''' <summary>
    ''' Builds yyyyMMdd, e.g. month 3, day 5 gives the year followed by "0305".
    ''' </summary>
    Public Function GetSystemDate()
        Dim DateYear, DateMonth, DateDate, FullDate
        DateYear = Year(Now)
        DateMonth = Month(Now)
        DateDate = DateAndTime.Day(Now)
        If DateMonth < 10 Then DateMonth = "0" & DateMonth
        If DateDate < 10 Then DateDate = "0" & DateDate
        FullDate = DateYear & DateMonth & DateDate
        GetSystemDate = FullDate
    End Function
    ''' <summary>
    ''' Builds HH:mm:ss on a 24-hour clock, zero-padding each part.
    ''' </summary>
    Public Function GetSystemTime()
        Dim TimeHour, TimeMinute, TimeSecond, FullTime
        TimeHour = Hour(Now)
        TimeMinute = Minute(Now)
        TimeSecond = Second(Now)
        If TimeHour < 10 Then TimeHour = "0" & TimeHour
        If TimeMinute < 10 Then TimeMinute = "0" & TimeMinute
        If TimeSecond < 10 Then TimeSecond = "0" & TimeSecond
        FullTime = TimeHour & ":" & TimeMinute & ":" & TimeSecond
        GetSystemTime = FullTime
    End Function
    ''' <summary>
    ''' The loop never exits early, so the last matching entry wins. An unknown ID returns an empty
    ''' string.
    ''' </summary>
    Public Function getMessage(ByVal st1 As String)
        getMessage = ""
        Dim i As Integer
        For i = 0 To UBound(errorarry)
            If st1 = Left(errorarry(i), 5) Then
                getMessage = Mid(errorarry(i), 7)
            End If
        Next
    End Function
    Public Sub LoadMessage(ByVal slink As String, ByVal APPID As String, ByVal SYSID As String, ByVal MODULEID As String)
        Dim data1 As New DataTable
        Dim sql As String
        Dim i As Integer
        Dim odb As New eip.Class.DB.oleDB(slink)
        ' Quotes are doubled to keep values inside the SQL literals. MESSAGE_ID < '10000' is a
        ' string comparison, not a numeric one.
        sql = "select * from SYS_MESSAGE where MESSAGE_ID < '10000' or (APPID = '" & Replace(APPID, "'", "''") & "' and SYSID = '" & Replace(SYSID, "'", "''") & "' and " & _
        "MODULEID = '" & Replace(MODULEID, "'", "''") & "')"
        data1 = odb.eipDT(sql, "SYS_MESSAGE")
        ' An empty result gives ReDim errorarry(-1), an empty array whose UBound is -1, so
        ' getMessage's loop never runs.
        ReDim errorarry(data1.Rows.Count - 1)
        For i = 0 To data1.Rows.Count - 1
            ' Columns 0 and 4 are taken by position from SELECT *, as ID and message text.
            errorarry(i) = data1.Rows(i).Item(0) + "," + data1.Rows(i).Item(4)
        Next
        data1 = Nothing
        odb.eipCloseConnect()
    End Sub
    ''' <summary>
    ''' Throws IndexOutOfRangeException when i1 is past the last comma-separated piece.
    ''' </summary>
    Public Function get_filit(ByVal st1 As String, ByVal i1 As Integer) As String
        Dim array1() As String
        array1 = Split(st1, ",")
        get_filit = array1(i1)
    End Function
    Public Function get_filitB(ByVal st1 As String, ByVal i1 As Integer) As String
        Dim array1() As String
        array1 = Split(st1, "-")
        get_filitB = array1(i1)
    End Function
    Public Function cheng_date(ByVal st1 As String)
        ' Turns yyyyMMdd into yyyy/MM/dd. Characters five and six come from the first two of the
        ' last four characters.
        cheng_date = Left(Trim(st1), 4) & "/" & Left(Right(Trim(st1), 4), 2) & "/" & Right(Trim(st1), 2)
    End Function
    Public Function cheng_datetost(ByVal st1 As String)
        ' Reverses cheng_date. It takes characters six and seven of the ten-character yyyy/MM/dd
        ' form.
        cheng_datetost = Left(Trim(st1), 4) & Left(Right(Trim(st1), 5), 2) & Right(Trim(st1), 2)

    End Function
    Public Function check_date(ByVal st1 As String) As Boolean
        check_date = True
        If Len(st1) <> 8 Then
            MsgBox(getMessage("00012"))
            check_date = False
            Exit Function
        Else
            Dim sdate As Date
            Try
                ' Assigning to a Date forces a conversion, so an impossible date such as month 13
                ' throws and is reported.
                sdate = cheng_date(st1)
            Catch ex As Exception
                MsgBox(getMessage("00012"))
                check_date = False
                Exit Function
            End Try
        End If
    End Function
    Public Function check_time(ByVal st1 As String) As Boolean
        check_time = True
        If Len(st1) <> 8 Then
            MsgBox(getMessage("00013"))
            check_time = False
            Exit Function
        End If
        ' Needs colons at positions three and six of an eight-character hh:mm:ss. The digits
        ' themselves are not checked.
        If Left(Right(Trim(st1), 6), 1) <> ":" Then
            MsgBox(getMessage("00013"))
            check_time = False
            Exit Function
        End If
        If Left(Right(Trim(st1), 3), 1) <> ":" Then
            MsgBox(getMessage("00013"))
            check_time = False
            Exit Function
        End If
    End Function
    ''' <summary>
    ''' Matches the trimmed header in row 0. When nothing matches it returns the default 0, the same
    ''' as a match in column 0.
    ''' </summary>
    Public Function get_Grid_index(ByVal st1 As String, ByVal g1 As C1.Win.C1FlexGrid.C1FlexGrid) As Integer
        Dim i As Integer
        For i = 0 To g1.Cols.Count - 1
            If Trim(g1.GetData(0, i)) = st1 Then
                get_Grid_index = i
                Exit Function
            End If
        Next

    End Function
    ''' <summary>
    ''' Never assigns a result, so it always returns 0.
    ''' </summary>
    Public Function Grid_init(ByVal g1 As C1.Win.C1FlexGrid.C1FlexGrid) As Integer
        Dim i As Integer
        For i = 0 To g1.Cols.Count - 1
            g1.Cols(i).AllowEditing = False
            g1.Cols(i).StyleNew.BackColor = Color.Silver
        Next

    End Function
End Module
