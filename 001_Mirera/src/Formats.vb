Public Class Formats

#Region "Methods"

#Region "ToString"
    ''' <summary>
    ''' An empty ToString result, which includes DBNull, returns defaultValue; otherwise Format with
    ''' "c" uses the current culture's currency, e.g. 1234.5 gives $1,234.50 under US settings, and
    ''' any conversion failure also returns defaultValue.
    ''' </summary>
    Public Shared Function MoneyToString(ByVal m As Object, _
                                    Optional ByVal defaultValue As String = "$0.00") As String
        If m.ToString = "" Then Return defaultValue

        Try
            Return Format(m, "c")
        Catch ex As Exception
            Return defaultValue
        End Try
    End Function

    ''' <summary>
    ''' Accepts anything whose ToString parses as a date; DBNull and parse failures return
    ''' defaultValue, and an empty format means MM/dd/yyyy.
    ''' </summary>
    Public Shared Function DateToString(ByVal o As Object, _
                                    Optional ByVal defaultValue As String = "", _
                                    Optional ByVal format As String = "") As String
        If Not o Is DBNull.Value Then
            Try
                Dim d As Date = Date.Parse(o.ToString())
                If format = "" Then format = "MM/dd/yyyy"
                Return d.ToString(format)
            Catch ex As Exception : End Try
        End If
        Return defaultValue
    End Function

    Public Shared Function DoubleToString(ByVal o As Object, _
                                        Optional ByVal defaultValue As String = "0", _
                                        Optional ByVal precision As Int16 = 4) As String
        If Not o Is DBNull.Value Then
            Try
                Dim d As Double = CType(o, Double)
                Dim format As String
                ' precision sets how many decimals may appear, always at least one: 3.14159 with
                ' precision 2 gives 3.14, and 5 with precision 2 gives 5.0; 0, 4 and any other
                ' value allow up to four.
                Select Case (precision)
                    Case 3
                        format = "#0.0##"
                    Case 2
                        format = "#0.0#"
                    Case 1
                        format = "#0.0"
                    Case Else
                        format = "#0.0###"
                End Select
                Return d.ToString(format)
            Catch ex As Exception : End Try
        End If
        Return defaultValue
    End Function

    Public Shared Function LongToString(ByVal o As Object, _
                              Optional ByVal defaultValue As String = "0") As String
        If Not o Is DBNull.Value Then
            Try
                ' Converting to Long first rounds fractional numbers (2.5 becomes 2 under banker's
                ' rounding) before the value is shown through Double's ToString.
                Return CDbl(CType(o, Long)).ToString
            Catch ex As Exception : End Try
        End If
        Return defaultValue
    End Function

#End Region

#Region "To Data Types"

    Public Shared Function StringToMoney(ByVal m As Object, _
                                         Optional ByVal defaultValue As Double = 0) As Double
        If m.ToString = "" Then Return defaultValue
        ' Only the dollar sign is stripped; CDbl then reads the rest under the current culture, so
        ' "$1,234.50" yields 1234.5, and anything unreadable yields defaultValue.
        Try
            'remove the dollar sign
            Return CDbl(Replace(m.ToString, "$", ""))
        Catch ex As Exception : End Try
        Return defaultValue
    End Function
    ''' <summary>
    ''' Parses like StringToMoney, then rounds to whole units (1), tens (10) or hundreds (100); any
    ''' other roundBound leaves the value unrounded. Math.Round rounds halves to even: 1234.56 with
    ''' 10 gives 1230 and with 100 gives 1200, while 125 with 10 gives 120.
    ''' </summary>
    Public Shared Function StringToRoundedMoney(ByVal m As Object, _
                                                Optional ByVal defaultValue As Double = 0, _
                                                Optional ByVal roundBound As Integer = 0) As Double
        m = StringToMoney(m, defaultValue)

        Select Case roundBound
            Case 1
                m = Math.Round(m, 0)
            Case 10
                m = Math.Round(m / 10, 0) * 10
            Case 100
                m = Math.Round(m / 100, 0) * 100
        End Select

        StringToRoundedMoney = CDbl(m)
    End Function
    Public Shared Function StringToDate(ByVal s As String, _
                                        Optional ByVal defaultValue As Date = #1/1/2001#) As Date
        If s = "" Then Return defaultValue

        Try
            Return Date.Parse(s)
        Catch ex As Exception
            ' The built-in default doubles as a marker: an empty string returns it, but an
            ' unparseable string returns CDate(Nothing), which is Date.MinValue; any other
            ' caller-supplied default is returned in both cases.
            If defaultValue = #1/1/2001# Then
                Return CDate(Nothing)
            Else
                Return defaultValue
            End If
        End Try
    End Function

    Public Shared Function StringToLong(ByVal s As String, _
                       Optional ByVal defaultValue As Long = 0) As Long
        If s = "" Then Return defaultValue

        Try
            ' CLng rounds fractional text to the nearest whole number (halves to even), and text
            ' it cannot read, or that overflows Long, falls back to defaultValue.
            Return CLng(s)
        Catch ex As Exception : End Try
        Return defaultValue
    End Function
    ''' <summary>
    ''' Takes any object and converts its ToString result, so DBNull returns defaultValue;
    ''' unreadable or out-of-range text does too.
    ''' </summary>
    Public Shared Function StringToInt(ByVal s As Object, _
                       Optional ByVal defaultValue As Int32 = 0) As Int32
        If s.ToString = "" Then Return defaultValue
        Try
            Return CInt(s.ToString)
        Catch ex As Exception : End Try
        Return defaultValue
    End Function
    Public Shared Function StringToDouble(ByVal s As String, _
                          Optional ByVal defaultValue As Double = 0) As Double
        If s = "" Then Return defaultValue

        Try
            Return CDbl(s)
        Catch ex As Exception : End Try
        Return defaultValue
    End Function
#End Region

#End Region

End Class
