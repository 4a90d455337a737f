Option Compare Text

Imports System.Net.Sockets
Imports System.IO
Imports System.Text

Module mdl_Internetzeit

    ''' <summary>
    ''' Returns True only when the local clock is more than 60 seconds off; any failure to get the
    ''' server time yields False.
    ''' </summary>
    Public Function WeichtWindowsZeitVonTimeServerAb() As Boolean
        ' This function checks whether the windows time differs from the internet time
        ' by more than one minute.


        Dim dInternetTime As DateTime = GetNISTTime("time-a.nist.gov")   ' Get internet time from NIST
        ' GetNISTTime signals failure with Nothing, which for a DateTime is its minimum value.
        If dInternetTime = Nothing Then Return (False)
        ' If the internet time is null then the internet is probably not reacheable
        ' Then we stop any further execution of the subroutine

        Dim dCorrectTime As DateTime = dInternetTime.Add(TimeZone.CurrentTimeZone.GetUtcOffset(Now))
        ' We correct the received time from the internet by the GMT offset 
        Dim iTimeDiff As Long
        iTimeDiff = SecondsDifference(Now, dCorrectTime)
        ' Now we calculate the seconds between the internet time and the windows time.

        If iTimeDiff > 60 Or iTimeDiff < -60 Then Return (True)
        ' If the time difference is too high, report the deviation

        Return (False)
    End Function

    ''' <summary>
    ''' GMT Differenz in Stunden zurückgeben
    ''' </summary>
    Public Function GMTDiff(ByVal vDate As DateTime) As Long
        ' "zzzz" gives e.g. "+05:30"; the first three characters "+05" become 5, so the minutes of
        ' the offset are dropped.
        GMTDiff = Val(vDate.ToString("zzzz").Substring(0, 3))
    End Function


    Private Function SecondsDifference(ByVal dt1 As DateTime, ByVal dt2 As DateTime) As Integer


        Dim tsDifference As TimeSpan = dt1.Subtract(dt2)

        Dim iSeconds As Integer = tsDifference.Seconds
        Dim iMinutes As Integer = tsDifference.Minutes
        Dim iHours As Integer = tsDifference.Hours
        Dim iDays As Integer = tsDifference.Days

        ' Days of the span are included, so a difference of one day and 10 seconds yields 86410.
        SecondsDifference = (iSeconds + iMinutes * 60 + iHours * 3600 + iDays * 86400)
        ' This subroutine calculates the seconds difference between two times.
    End Function

    Private Function GetNISTTime(ByVal host As String) As DateTime
        Dim client As TcpClient = Nothing
        Dim reader As StreamReader = Nothing
        Dim UtcTime As Object
        Dim data As String

        Try
            ' Port 13 is the Daytime protocol; the server sends one line and closes, so ReadToEnd
            ' returns.
            client = New TcpClient(host, 13)
            reader = New StreamReader(client.GetStream(), Encoding.Default)
            UtcTime = DateTime.UtcNow
            data = reader.ReadToEnd()
            reader.Close()
            If Trim(data) = "" Then
                Return (Nothing)
            End If
        Catch socketError As SocketException
            Return (Nothing)
        Catch ex As Exception
            Return (Nothing)
        Finally
            If reader IsNot Nothing Then reader.Close()
            If client IsNot Nothing Then client.Close()
        End Try

        Try
            ' Offsets count the leading newline of the NIST line; position 30 is the health digit,
            ' and only 0 is accepted.
            If data.Substring(38, 9) <> "UTC(NIST)" Then
                Return (Nothing)
            End If
            If data.Substring(30, 1) <> "0" Then
                Return (Nothing)
            End If

            Dim jd As Integer = Integer.Parse(data.Substring(1, 5))
            Dim yr As Integer = Integer.Parse(data.Substring(7, 2))
            Dim mo As Integer = Integer.Parse(data.Substring(10, 2))
            Dim dy As Integer = Integer.Parse(data.Substring(13, 2))
            Dim hr As Integer = Integer.Parse(data.Substring(16, 2))
            Dim mm As Integer = Integer.Parse(data.Substring(19, 2))
            Dim sc As Integer = Integer.Parse(data.Substring(22, 2))

            ' jd is the Modified Julian Date; 51544 is 1 January 2000, which decides the century
            ' of the two-digit year.
            If jd < 15020 Then
                Return (Nothing)
            End If
            If jd >= 51544 Then
                yr += 2000
            Else
                yr += 1900
            End If

            GetNISTTime = New DateTime(yr, mo, dy, hr, mm, sc)
        Catch ex As Exception
            GetNISTTime = Nothing
        End Try

    End Function

End Module
