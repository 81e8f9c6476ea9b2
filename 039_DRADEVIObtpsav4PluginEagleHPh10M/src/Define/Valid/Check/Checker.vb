' Validates one string value against constraints taken from a WSDL: required-ness, length limits,
' decimal ranges, numeric type ranges, regex patterns and enumerations. Each check is a Shared
' function that returns True when the value passes. Most checks treat a blank constraint string as
' no constraint and turn any conversion or parse exception into False. Length is measured three
' ways: a weighted character count built by cntStrLen and cntCharLen over the UTF-8 bytes, the
' UTF-16 String.Length, and the raw UTF-8 byte count. Pattern checks all go through
' isPatternFormat, and setPatternUnMatch appends the offending characters to the shared
' Validater.ErrorFormatPatternValue string.
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Define.Valid.Check
    ''' <summary>Validateに対する、入力値チェック処理クラス</summary>
    ''' <remarks></remarks>
    Public Class Checker

        '*****************************************************************************
        ' *　機能：WSDLに定義されている必須について入力チェックを行う処理
        ' *　引数：strValue：入力値
        ' *　　　：blnWSDLNecessary：WSDLに定義されている内容
        ' *　戻値：チェック結果（true:問題なし、false:問題あり）
        '*****************************************************************************
        Protected Shared Function IsNecessary(ByVal strValue As String, ByVal blnWSDLNecessary As Boolean) As Boolean
            ' Fails only when the value is empty and the WSDL flag marks it required. In VB a
            ' Nothing string compares equal to "", so Nothing counts as empty. Any non-empty value
            ' passes whatever the flag is.
            Dim blnResult As Boolean = True        'チェック結果

            ' The Do ... Exit Do block always runs exactly once and works as a block that can be
            ' left early; the same single-pass shape recurs in later methods.
            Do
                '未入力の場合
                If strValue = "" Then
                    'WSDLに定義されている際、NG
                    If blnWSDLNecessary = True Then
                        blnResult = False
                        Exit Do
                    End If
                End If
                Exit Do
            Loop


            Return blnResult

        End Function
        '*****************************************************************************
        ' *　機能：WSDLに定義されている最小文字数について入力チェックを行う処理
        ' *　引数：strValue：入力値
        ' *　　　：strWSDLMinLength：WSDLに定義されている内容
        ' *　戻値：チェック結果（true:問題なし、false:問題あり）
        '*****************************************************************************
        Protected Shared Function IsMinLength(ByVal strValue As String, ByVal strWSDLMinLength As String) As Boolean
            Dim blnResult As Boolean = True        'チェック結果

            ' A blank minimum skips the check. A minimum that Convert.ToInt64 cannot parse, or a
            ' Nothing value reaching Encoding.UTF8.GetBytes, lands in the Catch and fails. The
            ' length compared is cntStrLen's weighted count, not the byte count: "a" followed by
            ' one three-byte character outside cntCharLen's listed ranges counts 1 + 2 = 3, so a
            ' minimum of "4" fails and "3" passes.
            Try
                'WSDLで最小文字数が定義されていない場合、チェックを行わない
                If strWSDLMinLength = "" Then
                    Return blnResult
                End If
                '入力文字列長が定義最小数と比較
                If Convert.ToInt64(strWSDLMinLength) > cntStrLen(Encoding.UTF8.GetBytes(strValue)) Then
                    'NG
                    Return False
                End If
            Catch
                Return False
            End Try

            Return blnResult

        End Function

        '*****************************************************************************
        ' *　機能：WSDLに定義されている最大文字数について入力チェックを行う処理
        ' *　引数：strValue：入力値
        ' *　　　：strWSDLMaxLength：WSDLに定義されている内容
        ' *　戻値：チェック結果（true:問題なし、false:問題あり）
        '*****************************************************************************
        Protected Shared Function IsMaxLength(ByVal strValue As String, ByVal strWSDLMaxLength As String) As Boolean
            Dim blnResult As Boolean = True        'チェック結果

            ' Mirrors IsMinLength with the same weighted count, failing only when the count
            ' exceeds the limit. With the example above (count 3), a maximum of "2" fails and "3"
            ' passes. Unparsable limits and Nothing values fail through the Catch.
            Try
                'WSDLで最大文字数が定義されていない場合、チェックを行わない
                If strWSDLMaxLength = "" Then
                    Return blnResult
                End If
                '入力文字列長が定義最大数と比較
                If Convert.ToInt64(strWSDLMaxLength) < cntStrLen(Encoding.UTF8.GetBytes(strValue)) Then
                    'NG
                    Return False
                End If
            Catch
                Return False
            End Try

            Return blnResult

        End Function
        ''' <summary>
        ''' Same maximum test as IsMaxLength, but measured with String.Length in UTF-16 code units.
        ''' A three-byte UTF-8 character that cntStrLen weighs as 2 counts only 1 here. A Nothing
        ''' value throws on .Length and returns False through the Catch.
        ''' </summary>
        Protected Shared Function IsMaxLengthRow(ByVal strValue As String, ByVal strWSDLMaxLength As String) As Boolean
            Dim blnResult As Boolean = True        'チェック結果

            Try
                'WSDLで最大文字数が定義されていない場合、チェックを行わない
                If strWSDLMaxLength = "" Then
                    Return blnResult
                End If
                '入力文字列長が定義最大数と比較
                If Convert.ToInt64(strWSDLMaxLength) < strValue.Length Then
                    'NG
                    Return False
                End If
            Catch
                Return False
            End Try

            Return blnResult

        End Function

        '*****************************************************************************
        ' *　機能：WSDLに定義されている最大数・最小数を満たしているかチェックを行う処理
        ' *　引数：strValue：入力値
        ' *　　　：strWSDLMinValue：WSDLに定義されている内容（最小数）
        ' *　　　：strWSDLMaxValue：WSDLに定義されている内容（最大数）
        ' *　戻値：チェック結果（true:問題なし、false:問題あり）
        '*****************************************************************************
        Protected Shared Function IsMinMaxDecimal(ByVal strValue As String, _
                                         ByVal strWSDLMinValue As String, _
                                         ByVal strWSDLMaxValue As String) As Boolean

            ' Runs the minimum check first and runs the maximum check only if the minimum passed;
            ' a blank bound is skipped inside the called method. Example: value "150" with bounds
            ' "-128" and "127" passes IsMinDecimal, fails IsMaxDecimal, and the result is False.
            Dim blnResult As Boolean = True        'チェック結果

            Do
                '最小数の妥当性チェック
                If IsMinDecimal(strValue, strWSDLMinValue) = False Then
                    blnResult = False
                    Exit Do
                End If
                '最大数の妥当性チェック
                If IsMaxDecimal(strValue, strWSDLMaxValue) = False Then
                    blnResult = False
                End If

                Exit Do
            Loop

            Return blnResult

        End Function
        '*****************************************************************************
        ' *　機能：WSDLに定義されている最小数について入力チェックを行う処理
        ' *　引数：strValue：入力値
        ' *　　　：strWSDLMinValue：WSDLに定義されている内容
        ' *　戻値：チェック結果（true:問題なし、false:問題あり）
        '*****************************************************************************
        Protected Shared Function IsMinDecimal(ByVal strValue As String, ByVal strWSDLMinValue As String) As Boolean
            Dim blnResult As Boolean = True        'チェック結果

            ' The bound is parsed with NumberStyles.Any in the invariant culture, while the value
            ' goes through Convert.ToDecimal in the current culture, so the two may read
            ' separators differently. An empty or non-numeric value throws FormatException and
            ' fails. Convert.ToDecimal returns 0 for a Nothing string, so Nothing is compared as
            ' zero.
            Try
                'WSDLで最小数が定義されていない場合、チェックを行わない
                If strWSDLMinValue = "" Then
                    Return blnResult
                End If
                '最小数の妥当性チェック
                Dim intMin As Decimal = Decimal.Parse(strWSDLMinValue, Globalization.NumberStyles.Any, System.Globalization.NumberFormatInfo.InvariantInfo)
                If Convert.ToDecimal(strValue) < intMin Then
                    'NG
                    Return False
                End If
            Catch
                Return False
            End Try

            Return blnResult

        End Function
        '*****************************************************************************
        ' *　機能：WSDLに定義されている最大数について入力チェックを行う処理
        ' *　引数：strValue：入力値
        ' *　　　：strWSDLMaxValue：WSDLに定義されている内容
        ' *　戻値：チェック結果（true:問題なし、false:問題あり）
        '*****************************************************************************
        Protected Shared Function IsMaxDecimal(ByVal strValue As String, ByVal strWSDLMaxValue As String) As Boolean
            Dim blnResult As Boolean = True        'チェック結果

            ' Same as IsMinDecimal with the comparison reversed. The value fails only when it is
            ' strictly greater than the parsed maximum, so a value equal to the bound passes, e.g.
            ' "127" against "127".
            Try
                'WSDLで最大数が定義されていない場合、チェックを行わない
                If strWSDLMaxValue = "" Then
                    Return blnResult
                End If
                '最大数の妥当性チェック
                Dim intMax As Decimal = Decimal.Parse(strWSDLMaxValue, Globalization.NumberStyles.Any, System.Globalization.NumberFormatInfo.InvariantInfo)
                If Convert.ToDecimal(strValue) > intMax Then
                    'NG
                    Return False
                End If
            Catch
                Return False
            End Try

            Return blnResult

        End Function

        '*****************************************************************************
        ' *　機能：数値であることをチェックを行う処理
        ' *　引数：strValue：入力値
        ' *　戻値：チェック結果（true:問題なし、false:問題あり）
        '*****************************************************************************
        Protected Shared Function IsNumber(ByVal strValue As String) As Boolean

            ' isPatternFormat anchors the pattern, so only strings made wholly of the digits 0 to
            ' 9 pass, and the * lets the empty string pass too. Examples: "42" True, "" True, "-1"
            ' False, "4.2" False.
            Return isPatternFormat(strValue, "[0-9]*")

        End Function
        ''' <summary>
        ''' 負の整数チェック
        ''' </summary>
        ''' <param name="strValue"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Shared Function IsNegativeNumber(ByVal strValue As String) As Boolean
            ' Accepts an optional leading minus followed by at least one digit: "-7" and "7" pass,
            ' while "" and "-" fail. The trailing [0-9]* matches nothing beyond what [0-9]+
            ' already allows.
            Return isPatternFormat(strValue, "[-]?[0-9]+[0-9]*")
        End Function

        '*****************************************************************************
        ' *　機能：Boolean型チェック
        ' *　引数：strValue：入力値
        ' *　戻値：チェック結果（true:問題なし、false:問題あり）
        '*****************************************************************************
        Protected Shared Function IsType_Boolean(ByVal strValue As String) As Boolean
            Dim blnResult As Boolean        'チェック結果

            ' Compares case-insensitively by upper-casing, so "true", "False" and "TRUE" all pass,
            ' and anything else, including "", fails. A Nothing value is not caught here, and
            ' ToUpper throws to the caller.
            Select Case strValue.ToUpper
                Case ("TRUE")
                    blnResult = True

                Case ("FALSE")
                    blnResult = True

                Case Else
                    blnResult = False

            End Select
            Return blnResult

        End Function

        '*****************************************************************************
        ' *　機能：Byte型のチェック
        ' *　引数：strValue：入力値
        ' *　戻値：チェック結果（true:問題なし、false:問題あり）
        '*****************************************************************************
        Protected Shared Function IsType_Byte(ByVal strValue As String) As Boolean
            Dim blnResult As Boolean        'チェック結果

            ' The first Convert.ToDecimal only proves the value is numeric; its result is
            ' discarded and IsMinMaxDecimal parses the value again. Only the range -128 to 127 is
            ' tested, so "12.5" passes, "200" fails on the maximum and "abc" fails in the Catch.
            Try

                Convert.ToDecimal(strValue)

                blnResult = IsMinMaxDecimal(strValue, "-128", "127")

            Catch
                blnResult = False
            End Try
            Return blnResult

        End Function

        '*****************************************************************************
        ' *　機能：Short型のチェック
        ' *　引数：strValue：入力値
        ' *　戻値：チェック結果（true:問題なし、false:問題あり）
        '*****************************************************************************
        Protected Shared Function IsType_Short(ByVal strValue As String) As Boolean
            Dim blnResult As Boolean        'チェック結果

            ' Same shape as IsType_Byte with bounds -32768 to 32767, so "40000" fails on the
            ' maximum.
            Try

                Convert.ToDecimal(strValue)

                blnResult = IsMinMaxDecimal(strValue, "-32768", "32767")

            Catch
                blnResult = False
            End Try
            Return blnResult

        End Function

        '*****************************************************************************
        ' *　機能：ushort型のチェック
        ' *　引数：strValue：入力値
        ' *　戻値：チェック結果（true:問題なし、false:問題あり）
        '*****************************************************************************
        Protected Shared Function IsType_UnsignedShort(ByVal strValue As String) As Boolean
            Dim blnResult As Boolean        'チェック結果

            ' Same shape with bounds 0 to 65535, so any negative value such as "-1" fails on the
            ' minimum.
            Try

                Convert.ToDecimal(strValue)

                blnResult = IsMinMaxDecimal(strValue, "0", "65535")

            Catch
                blnResult = False
            End Try
            Return blnResult

        End Function


        '*****************************************************************************
        ' *　機能：Long型のチェック
        ' *　引数：strValue：入力値
        ' *　戻値：チェック結果（true:問題なし、false:問題あり）
        '*****************************************************************************
        Protected Shared Function IsType_Long(ByVal strValue As String) As Boolean
            Dim blnResult As Boolean        'チェック結果


            ' The minimum literal ends with a space, which Decimal.Parse accepts because
            ' NumberStyles.Any allows trailing white space. Both bounds fit in Decimal, so a value
            ' one past either bound fails on the comparison rather than on parsing.
            Try

                Convert.ToDecimal(strValue)

                blnResult = IsMinMaxDecimal(strValue, "-9223372036854775808 ", "9223372036854775807")

            Catch
                blnResult = False
            End Try
            Return blnResult

        End Function

        '*****************************************************************************
        ' *　機能：unsigned long型のチェック
        ' *　引数：strValue：入力値
        ' *　戻値：チェック結果（true:問題なし、false:問題あり）
        '*****************************************************************************
        Protected Shared Function IsType_UnsignedLong(ByVal strValue As String) As Boolean
            Dim blnResult As Boolean        'チェック結果


            ' Bounds 0 to 18446744073709551615, which Decimal holds exactly, so
            ' "18446744073709551616" fails on the maximum comparison.
            Try

                Convert.ToDecimal(strValue)

                blnResult = IsMinMaxDecimal(strValue, "0", "18446744073709551615")

            Catch
                blnResult = False
            End Try
            Return blnResult

        End Function
        '*****************************************************************************
        ' *　機能：Float型のチェック
        ' *　引数：strValue：入力値
        ' *　戻値：チェック結果（true:問題なし、false:問題あり）
        '*****************************************************************************
        Protected Shared Function IsType_Float(ByVal strValue As String) As Boolean
            Dim blnResult As Boolean        'チェック結果


            ' Passes whenever Convert.ToSingle accepts the text under the current culture. No
            ' range or precision limit is applied beyond what that conversion enforces.
            Try

                Convert.ToSingle(strValue)

                blnResult = True

            Catch
                blnResult = False
            End Try
            Return blnResult

        End Function

        '*****************************************************************************
        ' *　機能：Double型のチェック
        ' *　引数：strValue：入力値
        ' *　戻値：チェック結果（true:問題なし、false:問題あり）
        '*****************************************************************************
        Protected Shared Function IsType_Double(ByVal strValue As String) As Boolean
            Dim blnResult As Boolean        'チェック結果


            Try

                Convert.ToDouble(strValue)

                blnResult = True

            Catch
                blnResult = False
            End Try
            Return blnResult

        End Function

        '*****************************************************************************
        ' *　機能：Decimal型のチェック
        ' *　引数：strValue：入力値
        ' *　戻値：チェック結果（true:問題なし、false:問題あり）
        '*****************************************************************************
        Protected Shared Function IsType_Decimal(ByVal strValue As String) As Boolean
            Dim blnResult As Boolean        'チェック結果


            ' Passes whenever Convert.ToDecimal accepts the text; a Nothing string converts to 0
            ' and so passes.
            Try

                Convert.ToDecimal(strValue)

                blnResult = True

            Catch
                blnResult = False
            End Try
            Return blnResult

        End Function

        '*****************************************************************************
        ' *　機能：Pattern部分のチェック
        ' *　引数：strValue：入力値
        ' *　　　：aryPattern：パターンチェック対象
        ' *　戻値：チェック結果（true:問題なし、false:問題あり）
        '*****************************************************************************
        Protected Shared Function IsPatternMatch(ByVal strValue As String, ByVal aryPattern As ArrayList) As Boolean
            Dim blnResult As Boolean    'チェック結果

            Do

                ' Nothing or an empty list means there is no pattern restriction. In the pair test
                ' below, And binds tighter than Or, so it reads as (TRUE, FALSE) or (FALSE, TRUE).
                ' Both TRUE and FALSE entries may be in any case.
                ' When the pair matches, only "true" or "false", in
                ' any case, passes.
                If aryPattern Is Nothing OrElse aryPattern.Count < 1 Then
                    '問題なし
                    blnResult = True
                    Exit Do
                End If
                '判定指定だけの場合のチェック
                If aryPattern.Count = 2 AndAlso _
                    (Convert.ToString(aryPattern(0)) <> "" And _
                    Convert.ToString(aryPattern(1)) <> "") AndAlso _
                    (Convert.ToString(aryPattern(0)).ToUpper = "TRUE".ToUpper And _
                    Convert.ToString(aryPattern(1)).ToUpper = "FALSE".ToUpper Or _
                    Convert.ToString(aryPattern(1)).ToUpper = "TRUE".ToUpper And _
                    Convert.ToString(aryPattern(0)).ToUpper = "FALSE".ToUpper) Then
                    '問題なし
                    If strValue.ToUpper = "TRUE".ToUpper Or strValue.ToUpper = "FALSE".ToUpper Then
                        blnResult = True
                    Else
                        blnResult = False
                    End If

                    Exit Do
                End If
                '正規表現チェック
                For Idx As Integer = 0 To aryPattern.Count - 1
                    ' Each non-empty entry that is not a TRUE or FALSE marker must match the whole
                    ' value, so the entries combine as AND; blank entries and markers are skipped.
                    ' Example: entries "[a-z]*" and "TRUE" are not the marker pair, so only
                    ' "[a-z]*" is tested: "abc" passes and "ab1" fails. A list of only markers or
                    ' blanks lets any value pass.
                    Dim strPattern As String = Convert.ToString(aryPattern(Idx))
                    If strPattern <> "" Then
                        '判定指定の場合、次処理へ（チェック対象外）
                        If strPattern.ToUpper = "TRUE".ToUpper Or strPattern.ToUpper = "FALSE".ToUpper Then
                            Continue For
                        End If
                        '正規表現チェック
                        If isPatternFormat(strValue, strPattern) = False Then
                            blnResult = False
                            Exit Do
                        End If
                    End If
                Next

                ' Reached only when no entry rejected the value.
                blnResult = True
                Exit Do

            Loop

            Return blnResult

        End Function

        Protected Shared Sub setPatternUnMatch(ByVal strValue As String, ByVal aryPattern As ArrayList)
            ' Returns nothing and only appends to Validater.ErrorFormatPatternValue; a Nothing or
            ' empty list writes nothing. For each usable entry, it tests the value one character
            ' at a time and collects every character that fails the anchored pattern on its own.
            Do

                If aryPattern Is Nothing OrElse aryPattern.Count < 1 Then Exit Do

                Dim aryErrString As New ArrayList

                Dim cntPattern As Integer = 0

                '正規表現チェック
                For Idx As Integer = 0 To aryPattern.Count - 1
                    Dim strPattern As String = Convert.ToString(aryPattern(Idx))
                    ' Entries whose text equals one of the fixed pattern strings below are
                    ' counted. If every entry in the list is one of them, the count equals the
                    ' list size and the method leaves without reporting any collected character.
                    Select Case strPattern
                        'WSDLから取得するパターンは下記の通りに設定してください
                        Case "(E-)?[0-9P*#-]*[T]?[0-9P*#-]*", "([a-zA-Z]|[a-zA-Z][0-9a-zA-Z\-]*)", "([0-9a-zA-Z]|[0-9a-zA-Z][0-9a-zA-Z\-]*[0-9a-zA-Z])", "([0-9a-zA-Z.]|[0-9a-zA-Z.][0-9a-zA-Z.\-]*[0-9a-zA-Z.])", "([0-9a-zA-Z]|[0-9a-zA-Z][0-9a-zA-Z.\-]*[0-9a-zA-Z])", "(\d|[01]?\d\d|2[0-4]\d|25[0-5])\.(\d|[01]?\d\d|2[0-4]\d|25[0-5])\.(\d|[01]?\d\d|2[0-4]\d|25[0-5])\.(\d|[01]?\d\d|2[0-4]\d|25[0-5])", "(((([0-9a-fA-F]{0,4}:){0,7})([0-9a-fA-F]{0,4}))|((\d|[01]?\d\d|2[0-4]\d|25[0-5])\.(\d|[01]?\d\d|2[0-4]\d|25[0-5])\.(\d|[01]?\d\d|2[0-4]\d|25[0-5])\.(\d|[01]?\d\d|2[0-4]\d|25[0-5]))){1}", "((([0-9a-fA-F]{0,4}:){1,1}(([0-9a-fA-F]{0,4}:){0,6})([0-9a-fA-F]{0,4}))|((\d|[01]?\d\d|2[0-4]\d|25[0-5])\.(\d|[01]?\d\d|2[0-4]\d|25[0-5])\.(\d|[01]?\d\d|2[0-4]\d|25[0-5])\.(\d|[01]?\d\d|2[0-4]\d|25[0-5]))){1}", "(([0-9a-fA-F]{0,4}:[0-9a-fA-F]{0,4}:[0-9a-fA-F]{0,4}:[0-9a-fA-F]{0,4}:[0-9a-fA-F]{0,4}:[0-9a-fA-F]{0,4}:[0-9a-fA-F]{0,4}:[0-9a-fA-F]{0,4})|((\d|[01]?\d\d|2[0-4]\d|25[0-5])\.(\d|[01]?\d\d|2[0-4]\d|25[0-5])\.(\d|[01]?\d\d|2[0-4]\d|25[0-5])\.(\d|[01]?\d\d|2[0-4]\d|25[0-5]))){1}", "[0-9]*00", "\Ahttp://[0-9a-zA-Z!$&'()*+,\-./:;=?@_~]*", "([0-9a-zA-Z\-.:]{0,63}[.]{1}){0,3}([0-9a-zA-Z\-.:]{0,63})"
                            cntPattern += 1
                    End Select

                    'パターンチェック対象文字
                    If strPattern <> "" AndAlso isCharCheckPattern(strPattern) Then
                        '全体として、パターンチェックをかけてあり、必ずエラーとなる場合。CRBT発生時に、発生した際に必要かをチェックする。
                        For i As Integer = 0 To strValue.Length - 1
                            ' A failing character is recorded each time it occurs and once for
                            ' every pattern it fails, so the list can hold duplicates that are
                            ' removed below. Substring(i, 1) takes one UTF-16 unit, so a surrogate
                            ' pair is tested as two halves.
                            Dim strCheckValue As String = strValue.Substring(i, 1)
                            If Not isPatternFormat(strCheckValue, strPattern) Then
                                aryErrString.Add(strCheckValue)
                            End If
                        Next
                    End If
                Next

                '全体エラーとしていた場合は、エラー文字列の整理は不要
                If aryPattern.Count = cntPattern Then Exit Do

                ' blnSpc makes half-width and full-width spaces appear once, as the token "<SPC>",
                ' at the position of the first space found. Every other character appears once, in
                ' first-seen order. Example: value "a b!" against "[a-z]" collects " " and "!",
                ' and an empty field becomes "<SPC> !".
                Dim blnSpc As Boolean = False
                Dim aryRes As New ArrayList
                For Idx As Integer = 0 To aryErrString.Count - 1
                    Dim strErrValue As String = Convert.ToString(aryErrString(Idx))

                    If strErrValue = " " Or strErrValue = "　" Then
                        If blnSpc = False Then

                            ' The separator is added only when the field already holds text, so
                            ' the field never starts with a space. The field is never cleared
                            ' here, so text from earlier calls stays in front.
                            If Validater.ErrorFormatPatternValue <> "" Then Validater.ErrorFormatPatternValue &= " "

                            Validater.ErrorFormatPatternValue &= "<SPC>"
                            blnSpc = True
                        End If
                        Continue For
                    End If

                    Dim blnExists As Boolean = False

                    ' A linear search of the characters already reported. aryRes is never Nothing
                    ' at this point, so the guard only skips the search while the list is still
                    ' empty.
                    If Not aryRes Is Nothing AndAlso aryRes.Count >= 1 Then
                        For i As Integer = 0 To aryRes.Count - 1
                            If strErrValue = Convert.ToString(aryRes(i)) Then
                                blnExists = True
                                Exit For
                            End If
                        Next
                    End If

                    If blnExists = False Then

                        aryRes.Add(strErrValue)

                        If Validater.ErrorFormatPatternValue <> "" Then Validater.ErrorFormatPatternValue &= " "

                        Validater.ErrorFormatPatternValue &= strErrValue
                    End If
                Next

                Exit Do
            Loop
        End Sub

        ''' <summary>
        ''' Returns False only for TRUE or FALSE in any case and True for every other pattern. As a
        ''' result, setPatternUnMatch skips the same marker entries that IsPatternMatch skips.
        ''' </summary>
        Private Shared Function isCharCheckPattern(ByVal strPattern As String) As Boolean
            Const DEFAULT_VALUE As Boolean = True
            Do
                Select Case strPattern.ToUpper

                    Case "TRUE", "FALSE"
                        Return False

                    Case Else

                End Select

                Exit Do
            Loop

            Return DEFAULT_VALUE
        End Function

        '*****************************************************************************
        ' *　機能：Enum部分のチェック
        ' *　引数：strValue：入力値
        ' *　　　：aryEnumValue：チェック対象
        ' *　戻値：チェック結果（true:問題なし、false:問題あり）
        '*****************************************************************************
        Protected Shared Function IsEnumMatch(ByVal strValue As String, _
                                              ByVal aryEnumValue As ArrayList) As Boolean
            Dim blnResult As Boolean    'チェック結果

            Do

                ' A Nothing or empty list accepts any value. Otherwise the value must equal one
                ' non-empty entry, ignoring case, e.g. "abc" matches entry "ABC". Blank entries
                ' never match, so "" fails unless the list is empty. A Nothing value throws on
                ' ToUpper once a non-empty entry is compared.
                If aryEnumValue Is Nothing OrElse aryEnumValue.Count < 1 Then
                    '問題なし
                    blnResult = True
                    Exit Do
                End If

                '値部分のチェック
                For Idx As Integer = 0 To aryEnumValue.Count - 1
                    Dim strEnum As String = Convert.ToString(aryEnumValue(Idx))
                    If strEnum <> "" AndAlso strValue.ToUpper() = strEnum.ToUpper() Then
                        blnResult = True
                        Exit Do
                    End If
                Next

                blnResult = False
                Exit Do
            Loop

            Return blnResult

        End Function

#Region "サイズ（バイト）算出"
        '-----------------------------------------------------------------------
        ' 機能：上位クラスでは本機能の方が実行の結果、文字数を返す
        '
        ' 引数：byt：UTF-8のバイト配列
        '         
        ' 戻り値：文字数
        '-----------------------------------------------------------------------
        Private Shared Function cntStrLen(ByVal byt() As Byte) As Integer
            ' Walks the UTF-8 bytes by lead byte and sums a weight per character. Leads up to 127
            ' and from 192 to 223 get cntCharLen's weight, which is 1 in every case. Leads from
            ' 224 to 239 get cntCharLen's 1 or 2. Leads from 240 to 247 add 2 and skip four bytes,
            ' and any other byte adds 1 by itself. Example: "a" plus one four-byte character is 1
            ' + 2 = 3.
            Dim cnt As Integer = 0 '戻り値を設定する
            Try
                cnt = 0

                '配列の最終位置を取得する
                Dim iMax As Integer = byt.GetUpperBound(0)

                '文字数エラーの場合
                If iMax < 0 Then
                    ' An empty array has upper bound -1, so an empty string counts 0 without
                    ' entering the loop.
                    Return cnt
                End If

                '先頭位置に設定する
                Dim iPos As Integer = 0

                ' Each branch moves iPos past the whole sequence so the next read lands on a lead
                ' byte. If a two- or three-byte lead has fewer bytes after it than it needs,
                ' cntCharLen indexes past the end; the empty Catch swallows that exception and the
                ' count built so far is returned.
                Do
                    Dim ChkByt As Integer = byt(iPos)

                    '1バイト文字の場合
                    If 0 <= byt(iPos) AndAlso byt(iPos) <= 127 Then
                        cnt = cnt + cntCharLen(1, iPos, byt)
                        iPos = iPos + 1

                    ElseIf 192 <= byt(iPos) AndAlso byt(iPos) <= 223 Then
                        '2バイト文字の場合
                        cnt = cnt + cntCharLen(2, iPos, byt)
                        iPos = iPos + 2

                    ElseIf 224 <= byt(iPos) AndAlso byt(iPos) <= 239 Then
                        '3バイト文字の場合
                        cnt = cnt + cntCharLen(3, iPos, byt)
                        iPos = iPos + 3

                    ElseIf 240 <= byt(iPos) AndAlso byt(iPos) <= 247 Then
                        cnt = cnt + 2
                        iPos = iPos + 4

                    Else
                        cnt = cnt + 1
                        iPos = iPos + 1

                    End If
                Loop Until iPos > iMax
            Catch
            End Try
            Return cnt

        End Function

        '-----------------------------------------------------------------------
        ' 機能：上位クラスでは本機能の方が実行の結果、文字数を返す
        '
        ' 引数：iLen：バイト数、iPos：開始位置、byt：UTF-8のバイト配列
        '         
        ' 戻り値：特定の文字パターン外のものかを表す
        '-----------------------------------------------------------------------
        Private Shared Function cntCharLen(ByVal iLen As Integer, _
                                     ByVal iPos As Integer, _
                                     ByVal byt() As Byte) As Integer
            ' Builds strHex by writing each byte as two upper-case hex digits; the "0" prefix and
            ' the cut to the last two characters pad single-digit values, so byte 5 becomes "05"
            ' and byte 194 stays "C2". The weight then comes from that text: the listed two-byte
            ' sequences and the two listed three-byte ranges weigh 1. Otherwise a one- or two-byte
            ' sequence weighs 1 and a three-byte one weighs 2.
            Dim i As Integer
            Dim cnt As Integer = 0
            Dim bAsc As Boolean = False
            Dim strBuf As String = Nothing
            Dim strHex As String = ""
            Dim stHex As Byte
            Dim bChkPara As Boolean = False
            Dim iHexMin As Integer
            Dim iHexMax As Integer
            Dim iHexTgt As Integer

            For i = 1 To iLen
                stHex = byt(iPos + i - 1)
                strBuf = "0" + stHex.ToString("X")
                strHex = strHex + (strBuf.Substring(strBuf.Length - 2, 2))
            Next

            Select Case strHex
                Case "C2B4"
                    cnt = 1
                    Return cnt
                Case "C2A8"
                    cnt = 1
                    Return cnt
                Case "C2B1"
                    cnt = 1
                    Return cnt
                Case "C397"
                    cnt = 1
                    Return cnt
                Case "C3B7"
                    cnt = 1
                    Return cnt
                Case "C2B0"
                    cnt = 1
                    Return cnt
                Case "C2A7"
                    cnt = 1
                    Return cnt
                Case "C2B6"
                    cnt = 1
                    Return cnt

                Case Else
                    ' The range bounds are six hex digits, so only a three-byte sequence can fall
                    ' inside them. One- and two-byte values are numerically far smaller and fall
                    ' through to the length-based weight. The base-16 conversion succeeds because
                    ' strHex holds only hex digits.
                    iHexMin = Convert.ToInt32("EFBDA1", 16)
                    iHexTgt = Convert.ToInt32(strHex, 16)
                    iHexMax = Convert.ToInt32("EFBDBF", 16)
                    If iHexMin <= iHexTgt _
                            AndAlso _
                       iHexTgt <= iHexMax Then
                        cnt = 1
                        Return cnt
                    Else
                        iHexMin = Convert.ToInt32("EFBE80", 16)
                        iHexTgt = Convert.ToInt32(strHex, 16)
                        iHexMax = Convert.ToInt32("EFBE9F", 16)
                        If iHexMin <= iHexTgt _
                                    AndAlso _
                               iHexTgt <= iHexMax Then
                            cnt = 1
                            Return cnt
                        End If
                    End If

            End Select

            ' cntStrLen only passes 1, 2 or 3 as iLen; any other length would leave cnt at 0.
            Select Case iLen
                Case 1
                    cnt = 1
                Case 2
                    cnt = 1
                Case 3
                    cnt = 2
            End Select

            Return cnt

        End Function
#End Region

        '*****************************************************************************
        ' *　機能：IsAsciiコード移送
        ' *　引数：strValue：入力値
        ' *　戻値：チェック結果（true:問題なし、false:問題あり）
        '*****************************************************************************
        Private Shared Function IsAscii(ByVal strCheckValue As String) As Boolean
            Dim Idx As Integer
            Dim bytCheck() As Byte
            Dim blnResult As Boolean = True
            ' Returns False at the first UTF-8 byte above 127, which happens exactly when the
            ' string holds a non-ASCII character. An empty string gives upper bound -1, skips the
            ' loop and returns True.
            bytCheck = Encoding.UTF8.GetBytes(strCheckValue)
            For Idx = 0 To bytCheck.GetUpperBound(0)
                If bytCheck(Idx) < 0 Or bytCheck(Idx) > 127 Then
                    blnResult = False
                    Exit For
                End If
            Next Idx
            bytCheck = Nothing
            Return blnResult
        End Function


        ' *****************************************************************************
        ' *　機能：パターンチェック(REGEX.MATCH=^Word$ 時のパターンチェック）
        ' *　引数：　文字列 , パターン
        ' *　戻値：　True=成功、False=失敗
        '*****************************************************************************
        Private Shared Function isPatternFormat(ByVal strValue As String, _
                                         ByVal strPattern As String) As Boolean
            ' Anchors by plain string concatenation, so the whole value must match. A pattern with
            ' a top-level | would anchor only its first and last alternatives, and the fixed
            ' patterns in setPatternUnMatch keep their alternatives inside parentheses. An invalid
            ' pattern makes Regex.Match throw ArgumentException, and no pattern-checking method in
            ' this class catches it.
            Return Regex.Match(strValue, "^" & strPattern & "$").Success
        End Function

#Region "最小・最大文字数（UTF-8のバイト数で判定）"
        '文字数バイト数チェック関連 2018

        Protected Shared Function IsMinLengthUTF8(ByVal strValue As String, ByVal strWSDLMinLength As String) As Boolean
            ' Unlike IsMinLength, this measures the raw UTF-8 byte count, so one three-byte
            ' character counts 3 here against 1 or 2 in cntStrLen. Example: "a" plus one
            ' three-byte character is 4 bytes and fails a minimum of "5". A blank minimum skips
            ' the check; an unparsable minimum or a Nothing value fails through the Catch.
            Dim blnResult As Boolean = True        'チェック結果

            Dim day() As Byte

            Dim strval As String = strValue
            Dim ecd As Encoding = Encoding.GetEncoding("utf-8")

            Try
                'WSDLで最小文字数が定義されていない場合、チェックを行わない
                If strWSDLMinLength = "" Then
                    Return blnResult
                End If

                day = ecd.GetBytes(strval)

                '入力文字列長が定義最小数と比較
                If Convert.ToInt64(strWSDLMinLength) > day.Length Then
                    'NG
                    Return False
                End If
            Catch
                Return False
            End Try

            Return blnResult

        End Function

        '*****************************************************************************
        ' *　機能：WSDLに定義されている最大文字数について入力チェックを行う処理
        ' *　引数：strValue：入力値
        ' *　　　：strWSDLMaxLength：WSDLに定義されている内容
        ' *　戻値：チェック結果（true:問題なし、false:問題あり）
        '*****************************************************************************
        Protected Shared Function IsMaxLengthUTF8(ByVal strValue As String, ByVal strWSDLMaxLength As String) As Boolean
            ' Fails when the UTF-8 byte count exceeds the limit. Example: "a" plus one three-byte
            ' character outside cntCharLen's ranges is 4 bytes and fails a maximum of "3", which
            ' IsMaxLength accepts because its weighted count is 3.
            Dim blnResult As Boolean = True        'チェック結果

            Dim strval As String = strValue
            Dim ecd As Encoding = Encoding.GetEncoding("utf-8")

            Dim day() As Byte

            Try
                'WSDLで最大文字数が定義されていない場合、チェックを行わない
                If strWSDLMaxLength = "" Then
                    Return blnResult
                End If

                day = ecd.GetBytes(strval)

                '入力文字列長が定義最大数と比較
                If Convert.ToInt64(strWSDLMaxLength) < day.Length Then
                    'NG
                    Return False
                End If
            Catch
                Return False
            End Try

            Return blnResult

        End Function
#End Region



    End Class
End Namespace
