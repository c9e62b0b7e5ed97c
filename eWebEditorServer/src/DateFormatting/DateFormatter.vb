' Formats a date-like value as text in one of five fixed layouts chosen by a numeric code. Month,
' day, hour, minute and second are each padded to two digits before being joined. A value that is
' not a date, or a code outside 1 to 5, yields an empty string.
Imports System.Web
Imports DateFormatting.DateFormatter

Namespace DateFormatting
    Module DateFormatter
        Public ServerObject
        Private sessionObject
        Public Function FormatDate(ByVal dateValue As Object, ByVal formatType As Object)
            Dim hourText, dayText As Object, result

            ' Returned unchanged when the value is not a date or when formatType matches no case
            ' below.
            result = ""

            If IsDate(dateValue) = True Then
                Dim yearText, monthText, minuteText
                yearText = CStr(Year(CDate(dateValue)))
                monthText = CStr(Month(CDate(dateValue)))
                ' A single-digit part gets a leading zero, so month 3 becomes "03" and each
                ' two-digit field keeps its width in the separator-free layouts 4 and 5.
                If Len(monthText) = 1 Then
                    monthText = "0" & monthText
                End If
                dayText = CStr(Day(CDate(dateValue)))
                If Len(dayText) = 1 Then
                    dayText = "0" & dayText
                End If
                hourText = CStr(Hour(CDate(dateValue)))
                If Len(hourText) = 1 Then
                    hourText = "0" & hourText
                End If
                minuteText = CStr(Minute(CDate(dateValue)))
                If Len(minuteText) = 1 Then
                    minuteText = "0" & minuteText
                End If
                Dim secondText
                secondText = CStr(Second(CDate(dateValue)))
                If Len(secondText) = 1 Then
                    secondText = "0" & secondText
                End If
                ' Codes 1 to 3 use Chinese date or time markers; 2 drops the time, and 3 drops the
                ' date and puts no marker after the seconds. Codes 4 and 5 join the digits with no
                ' separators.
                Select Case formatType
                Case 1
                    result = yearText & "年" & monthText & "月" & dayText & "日" & hourText & ":" & minuteText & ":" & secondText
                Case 2
                    result = yearText & "年" & monthText & "月" & dayText
                Case 3
                    result = hourText & "时" & minuteText & "分" & secondText
                Case 4
                    result = yearText & monthText & dayText
                Case 5
                    result = yearText & monthText & dayText & hourText & minuteText & secondText
                End Select
            End If
            FormatDate = result
        End Function

    End Module
End Namespace
