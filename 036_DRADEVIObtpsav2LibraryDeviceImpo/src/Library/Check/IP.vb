' Validates dotted IPv4 text and returns a Status.Result rather than a Boolean, so callers can
' tell empty, malformed and reserved-range input apart. IsWithSign makes sure each part is written
' as a plain Integer before CInt converts it.
Namespace Library.Check
Public Class IP

    ''' <summary>
    ''' 文字列がIPアドレスとしてふさわしい形式かをチェックします
    ''' </summary>
    ''' <param name="strIPAddress">IPアドレスとしての文字列</param>
    ''' <returns>CharctorStatus.Result</returns>
    ''' <remarks></remarks>
    Public Shared Function IsIPAddress(ByVal strIPAddress As String) As Status.Result

        Dim ArrayIP As String()
        If strIPAddress = "" Then
            Return Status.Result.NoData
        End If

        ' Exactly four parts are required. "1.2.3" has upper bound 2 and "1.2.3.4.5" has 4, so
        ' both are IllegalFormat.
        ArrayIP = strIPAddress.Split("."c)
        If ArrayIP.GetUpperBound(0) <> 3 _
        Or strIPAddress.IndexOf(","c) > -1 _
        Or strIPAddress.IndexOf("+"c) > -1 Then
            Return Status.Result.IllegalFormat
        End If

        If Not IsNumeric(ArrayIP(0)) _
        Or Not IsNumeric(ArrayIP(1)) _
        Or Not IsNumeric(ArrayIP(2)) _
        Or Not IsNumeric(ArrayIP(3)) Then
            Return Status.Result.IllegalFormat
        End If

        ' Rejects parts that IsNumeric accepts but that are not written as plain integers, such as
        ' "1e2" or " 1". After this check, every part converts with CInt without error. "-1"
        ' passes here and is caught by the range check.
        If IsWithSign(ArrayIP(0)) _
        Or IsWithSign(ArrayIP(1)) _
        Or IsWithSign(ArrayIP(2)) _
        Or IsWithSign(ArrayIP(3)) Then

            Return Status.Result.IllegalFormat

        End If

        If CInt(ArrayIP(0)) < 0 _
        Or CInt(ArrayIP(0)) > 255 _
        Or CInt(ArrayIP(1)) < 0 _
        Or CInt(ArrayIP(1)) > 255 _
        Or CInt(ArrayIP(2)) < 0 _
        Or CInt(ArrayIP(2)) > 255 _
        Or CInt(ArrayIP(3)) < 0 _
        Or CInt(ArrayIP(3)) > 255 Then
            Return Status.Result.IllegalFormat
        End If

        If CInt(ArrayIP(0)) = 0 Then
            Return Status.Result.OutOfRange
        End If

        If CInt(ArrayIP(0)) = 127 Then
            Return Status.Result.OutOfRange
        End If

        If CInt(ArrayIP(0)) >= 224 And CInt(ArrayIP(0)) <= 255 Then
            Return Status.Result.OutOfRange
        End If

        Return Status.Result.OK

    End Function


    ''' <summary>
    ''' 符号付きであるかをチェックします
    ''' </summary>
    ''' <param name="strData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function IsWithSign(ByVal strData As String) As Boolean
        ' Text that is not an Integer gives True. For example, "007" gives 7, and "7" <> "007",
        ' so the result is True.
        Dim intValue As Integer
        If Integer.TryParse(strData, intValue) AndAlso intValue.ToString() = strData Then
            Return False
        Else
            Return True
        End If
    End Function
End Class
End Namespace
