''' <summary>
''' Converts between Date values and eight-digit yyyyMMdd strings and checks a string's shape. The
''' parsing methods log through AppLog2 and fall back to the current moment rather than throw, so a
''' failure looks like today's date.
''' </summary>
Friend NotInheritable Class DateHelper

    Public Shared Function FormatDate([date] As Date) As String
        Return [date].ToString("yyyyMMdd")
    End Function

    Public Shared Function ParseDate(julianDateStr As String) As Date
        Try
            If Not String.IsNullOrEmpty(julianDateStr) Then
                ' Fixed positions: "20240315" gives 15 March 2024; shorter input throws into the
                ' log path.
                Return New Date(Convert.ToInt32(julianDateStr.Substring(0, 4)),
                                      Convert.ToInt32(julianDateStr.Substring(4, 2)),
                                      Convert.ToInt32(julianDateStr.Substring(6, 2)))
            End If
        Catch ex As Exception
            AppLog2.Log.LogMessage(1, "Julian string to DateTime convert error! Input value: {0}          exception: {1}", julianDateStr, ex.ToString())
        End Try
        ' Reached on empty input or after a logged error; carries the current time of day too.
        Return DateAndTime.Now
    End Function

    Public Shared Function NormalizeDate(dt As String) As String
        Try
            If Not String.IsNullOrEmpty(dt) Then
                ' Accepts any format Convert.ToDateTime understands under the current culture,
                ' dropping the time part.
                Return Convert.ToDateTime(dt).ToString("yyyyMMdd")
            End If
        Catch ex As Exception
            AppLog2.Log.LogMessage(1, "Convert datetime to string error! Input value: {0}        exception: {1}", dt, ex.ToString())
        End Try
        Return DateAndTime.Now.ToString("yyyyMMdd")
    End Function

    Public Shared Function IsValidDate(s As String) As Boolean
        Dim result As Boolean = False
        Try
            ' A null s throws here, which the empty Catch turns into False.
            If (s.Length = 8) Then
                Dim y As Integer
                Dim m As Integer
                Dim d As Integer
                If Int32.TryParse(s.Substring(0, 4), y) AndAlso y > 0 _
                        AndAlso Int32.TryParse(s.Substring(4, 2), m) AndAlso m < 13 _
                        AndAlso Int32.TryParse(s.Substring(6, 2), d) AndAlso d < 32 Then
                    Return True
                End If
            End If
        Catch ex As Exception
        End Try
        Return False
    End Function

End Class
