' Checks a device's IP filtering settings against a definition object in a fixed order: IPv4
' admission, IPv4 rejection, IPv6 admission, then IPv6 rejection. Each section checks its Enable
' flag and compares the length of its address range list with the definition, and it walks the
' entries only when that length check passes. Failures are reported by calling setErrorItem with a
' FILTERING constant. Validater.ErrorArrayPoint and Validater.ErrorStatus are set just before such
' a call to say which entry failed and how. The result is False exactly when the shared
' Validater.ErrorLists, which is cleared on entry, holds entries at the end.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network

Namespace Define.Valid.DeviceInfoDetail

    ''' <summary>
    ''' Has only shared members and no fields of its own, so every piece of state it touches lives
    ''' in Validater.
    ''' </summary>
    Public Class Filtering
        Inherits Check.CommonCheck

        '=========================================================================================
        '   機能：                                                                                           
        '　引数：Nothing                                                                          
        '　戻値：NullOrInteger
        '=========================================================================================
        Public Shared Function Valids(ByVal objCheckObject As DataObjectV65.Device.AdminSetting.Network.CIPFiltering, ByVal objDefObject As Objects.DeviceInfoDetail.CFiltering) As Boolean

            'Clear ErrorList
            Validater.ErrorLists.Clear()

            ' Used only as the loop index for the IPv6 rejection list; the other lists declare
            ' their own ii.
            Dim i As Integer

            ' Octet arrays for the current IPv4 range, reassigned for every entry and shared by
            ' the admission and rejection loops.
            Dim strEndAddress() As String
            Dim StartAddress() As String
            ' Turns False as soon as any octet of either address is not numeric, which skips the
            ' ordering check for that entry.
            Dim checkFlg As Boolean

            ' True when the start address is not above the end address. Every path through the
            ' octet loop assigns it, so no value carries over from a previous entry.
            Dim chkResult As Boolean

            ' Entry counts per list, turned into strings so they can be compared with the
            ' definition's ArraySize.
            Dim arrayMax_Admission As Integer
            Dim arrayMax_Rejection As Integer
            Dim arrayMax_IPv6Admission As Integer
            Dim arrayMax_IPv6Rejection As Integer

            With objCheckObject

                '承認リストのチェック
                '---------------------------------------------------------------------
                'チェック：　許可する
                With .Admission

                    '許可する
                    If Not chkDefineItem(.Enable, objDefObject.Admission.Enable) Then _
                     setErrorItem(Constant.Fixed.FILTERING.Admission_Enable)

                    '承認リスト
                    If .AddressRangeList Is Nothing Then
                        ' A missing list counts as zero entries, so the definition's ArraySize is
                        ' checked against "0" and there are no entries to walk.
                        If Not chkDefineItem("0", objDefObject.Admission.AddressRangeList.ArraySize) Then _
                        setErrorItem(Constant.Fixed.FILTERING.Admission_AddressRangeList_ArraySize)
                    Else

                        arrayMax_Admission = .AddressRangeList.Count

                        ' On a size mismatch only the size error is reported, and none of this
                        ' list's entries are checked.
                        If Not chkDefineItem(arrayMax_Admission.ToString(), objDefObject.Admission.AddressRangeList.ArraySize) Then
                            setErrorItem(Constant.Fixed.FILTERING.Admission_AddressRangeList_ArraySize)

                        Else

                            ' Each entry is checked on its own, and ErrorArrayPoint is set to its
                            ' index before every setErrorItem so the reported item can point at
                            ' the entry.
                            For ii As Integer = 0 To .AddressRangeList.Count - 1

                                With .AddressRangeList(ii)

                                    If Not chkDefineItem(.StartAddress, objDefObject.Admission.AddressRangeList.AddressRange.StartAddress) Then
                                        Validater.ErrorArrayPoint = ii
                                        setErrorItem(Constant.Fixed.FILTERING.Admission_AddressRangeList_AddressRange_StartAddress)
                                    End If
                                    If Not chkDefineItem(.EndAddress, objDefObject.Admission.AddressRangeList.AddressRange.EndAddress) Then
                                        Validater.ErrorArrayPoint = ii
                                        setErrorItem(Constant.Fixed.FILTERING.Admission_AddressRangeList_AddressRange_EndAddress)
                                    End If

                                    'チェック追加：　値が不正な範囲であるか？

                                    If Trim(.StartAddress.Replace(".", "").Replace("0", "")) = "" AndAlso .EndAddress = "255.255.255.255" Then
                                        Validater.ErrorArrayPoint = ii
                                        Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.FormatPattern
                                        setErrorItem(Constant.Fixed.FILTERING.Admission_AddressRangeList_AddressRange_StartAddress)
                                    End If
                                    '不正な値かどうか
                                    If Not chkPattern(.StartAddress, "[0-9.]+[0-9.]*") Then
                                        Validater.ErrorArrayPoint = ii
                                        Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.FormatPattern
                                        setErrorItem(Constant.Fixed.FILTERING.Admission_AddressRangeList_AddressRange_StartAddress)
                                    End If
                                    If Not chkPattern(.EndAddress, "[0-9.]+[0-9.]*") Then
                                        Validater.ErrorArrayPoint = ii
                                        Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.FormatPattern
                                        setErrorItem(Constant.Fixed.FILTERING.Admission_AddressRangeList_AddressRange_EndAddress)
                                    End If


                                    ' Splitting gives four parts only for exactly three dots, so
                                    ' "1.2.3" or "1.2.3.4.5" skips the ordering check without any
                                    ' further error from this block.
                                    StartAddress = .StartAddress.Split(CChar("."))
                                    strEndAddress = .EndAddress.Split(CChar("."))

                                    If StartAddress.Length = 4 And strEndAddress.Length = 4 Then

                                        checkFlg = True

                                        For j As Integer = 0 To StartAddress.Length - 1

                                            ' IsNumeric guards the CInt conversions below; an
                                            ' empty part, such as one from "1..2.3", fails it.
                                            If Microsoft.VisualBasic.IsNumeric(StartAddress(j)) = False Then checkFlg = False
                                            If Microsoft.VisualBasic.IsNumeric(strEndAddress(j)) = False Then checkFlg = False

                                            If checkFlg = False Then Exit For

                                        Next

                                        ' Runs only when all eight parts are numeric.
                                        If checkFlg = True Then
                                            'チェック追加：　開始IPアドレスが終了IPアドレス以上の値を設定している
                                            Try
                                            For j As Integer = 0 To StartAddress.Length - 1

                                                If (CInt(StartAddress(j)) < CInt(strEndAddress(j))) Then
                                                    chkResult = True
                                                    Exit For
                                                End If

                                                If (CInt(StartAddress(j)) > CInt(strEndAddress(j))) Then
                                                    chkResult = False
                                                    Exit For
                                                End If

                                                If (j = StartAddress.Length - 1) Then chkResult = True

                                            Next
                                            Catch ex As OverflowException
                                                ' A part too large for Integer, such as
                                                ' "99999999999", makes CInt throw OverflowException,
                                                ' and the range is then treated as out of order.
                                                chkResult = False
                                            End Try

                                            If chkResult = False Then
                                                Validater.ErrorArrayPoint = ii
                                                ' An out-of-order range is reported against the end
                                                ' address, not the start.
                                                setErrorItem(Constant.Fixed.FILTERING.Admission_AddressRangeList_AddressRange_EndAddress)
                                            End If

                                        End If

                                    End If

                                End With

                            Next

                        End If
                    End If

                End With

                '拒否リストのチェック
                '---------------------------------------------------------------------
                'チェック：　拒否する
                With .Rejection

                    '拒否する
                    If Not chkDefineItem(.Enable, objDefObject.Rejection.Enable) Then _
                     setErrorItem(Constant.Fixed.FILTERING.Rejection_Enable)

                    '拒否リスト
                    If .AddressRangeList Is Nothing Then
                        ' Uses the same size rule as the admission list, where a missing list is
                        ' compared as "0".
                        If Not chkDefineItem("0", objDefObject.Rejection.AddressRangeList.ArraySize) Then _
                        setErrorItem(Constant.Fixed.FILTERING.Rejection_AddressRangeList_ArraySize)
                    Else

                        arrayMax_Rejection = .AddressRangeList.Count

                        ' On a size mismatch only the size error is reported for the rejection
                        ' list.
                        If Not chkDefineItem(arrayMax_Rejection.ToString(), objDefObject.Rejection.AddressRangeList.ArraySize) Then
                            setErrorItem(Constant.Fixed.FILTERING.Rejection_AddressRangeList_ArraySize)
                        Else

                            For ii As Integer = 0 To .AddressRangeList.Count - 1

                                With .AddressRangeList(ii)

                                    If Not chkDefineItem(.StartAddress, objDefObject.Rejection.AddressRangeList.AddressRange.StartAddress) Then
                                        Validater.ErrorArrayPoint = ii
                                        setErrorItem(Constant.Fixed.FILTERING.Rejection_AddressRangeList_AddressRange_StartAddress)
                                    End If

                                    If Not chkDefineItem(.EndAddress, objDefObject.Rejection.AddressRangeList.AddressRange.EndAddress) Then
                                        Validater.ErrorArrayPoint = ii
                                        setErrorItem(Constant.Fixed.FILTERING.Rejection_AddressRangeList_AddressRange_EndAddress)
                                    End If


                                    '不正な値かどうか
                                    If Not chkPattern(.StartAddress, "[0-9.]+[0-9.]*") Then
                                        Validater.ErrorArrayPoint = ii
                                        Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.FormatPattern
                                        setErrorItem(Constant.Fixed.FILTERING.Rejection_AddressRangeList_AddressRange_StartAddress)
                                    End If
                                    If Not chkPattern(.EndAddress, "[0-9.]+[0-9.]*") Then
                                        Validater.ErrorArrayPoint = ii
                                        Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.FormatPattern
                                        setErrorItem(Constant.Fixed.FILTERING.Rejection_AddressRangeList_AddressRange_EndAddress)
                                    End If

                                    ' Uses the same four-part split and octet ordering as
                                    ' admission, and out-of-order ranges are again reported on the
                                    ' end address.
                                    StartAddress = .StartAddress.Split(CChar("."))
                                    strEndAddress = .EndAddress.Split(CChar("."))

                                    If StartAddress.Length = 4 And strEndAddress.Length = 4 Then

                                        checkFlg = True

                                        For j As Integer = 0 To StartAddress.Length - 1

                                            If Microsoft.VisualBasic.IsNumeric(StartAddress(j)) = False Then checkFlg = False
                                            If Microsoft.VisualBasic.IsNumeric(strEndAddress(j)) = False Then checkFlg = False

                                            If checkFlg = False Then Exit For

                                        Next

                                        If checkFlg = True Then

                                            Try
                                            For j As Integer = 0 To StartAddress.Length - 1

                                                If (CInt(StartAddress(j)) < CInt(strEndAddress(j))) Then
                                                    chkResult = True
                                                    Exit For
                                                End If

                                                If (CInt(StartAddress(j)) > CInt(strEndAddress(j))) Then
                                                    chkResult = False
                                                    Exit For
                                                End If

                                                If (j = StartAddress.Length - 1) Then chkResult = True

                                            Next
                                            Catch ex As OverflowException
                                                chkResult = False
                                            End Try

                                            If chkResult = False Then
                                                Validater.ErrorArrayPoint = ii
                                                setErrorItem(Constant.Fixed.FILTERING.Rejection_AddressRangeList_AddressRange_EndAddress)
                                            End If

                                        End If

                                    End If

                                End With

                            Next

                        End If
                    End If

                End With


                'セクション：　IPv6 承認リスト
                '---------------------------------------------------------------------
                'チェック：　許可する
                With .IPv6Admission

                    '許可する
                    If Not chkDefineItem(.Enable, objDefObject.IPv6Admission.Enable) Then _
                     setErrorItem(Constant.Fixed.FILTERING.V6Admission_Enable)

                    '承認リスト
                    If .AddressRangeList Is Nothing Then
                        ' A missing IPv6 admission list is compared to the definition as "0"
                        ' entries.
                        If Not chkDefineItem("0", objDefObject.IPv6Admission.AddressRangeList.ArraySize) Then _
                        setErrorItem(Constant.Fixed.FILTERING.V6Admission_AddressRangeList_ArraySize)
                    Else

                        arrayMax_IPv6Admission = .AddressRangeList.Count

                        If Not chkDefineItem(arrayMax_IPv6Admission.ToString(), objDefObject.IPv6Admission.AddressRangeList.ArraySize) Then
                            setErrorItem(Constant.Fixed.FILTERING.V6Admission_AddressRangeList_ArraySize)

                        Else

                            ' IPv6 entries get only an emptiness check and a definition check on
                            ' StartAddress; EndAddress, the pattern and the ordering are never
                            ' checked.
                            For ii As Integer = 0 To .AddressRangeList.Count - 1

                                With .AddressRangeList(ii)

                                    ' A null or empty start is reported here whatever the
                                    ' definition allows, and chkDefineItem below still runs on the
                                    ' same value.
                                    If String.IsNullOrEmpty(.StartAddress) Then
                                        Validater.ErrorArrayPoint = ii
                                        setErrorItem(Constant.Fixed.FILTERING.V6Admission_AddressRangeList_AddressRange_StartAddress)
                                    End If
                                    If Not chkDefineItem(.StartAddress, objDefObject.IPv6Admission.AddressRangeList.AddressRange.StartAddress) Then
                                        Validater.ErrorArrayPoint = ii
                                        setErrorItem(Constant.Fixed.FILTERING.V6Admission_AddressRangeList_AddressRange_StartAddress)
                                    End If

                                End With

                            Next

                        End If
                    End If

                End With


                'セクション：　IPv6 拒否リスト
                '---------------------------------------------------------------------
                'チェック：　拒否する
                With .IPv6Rejection

                    '拒否する
                    If Not chkDefineItem(.Enable, objDefObject.IPv6Rejection.Enable) Then _
                     setErrorItem(Constant.Fixed.FILTERING.V6Rejection_Enable)

                    '拒否リスト
                    If .AddressRangeList Is Nothing Then
                        ' A missing IPv6 rejection list is compared to the definition as "0"
                        ' entries.
                        If Not chkDefineItem("0", objDefObject.IPv6Rejection.AddressRangeList.ArraySize) Then _
                        setErrorItem(Constant.Fixed.FILTERING.V6Rejection_AddressRangeList_ArraySize)
                    Else

                        arrayMax_IPv6Rejection = .AddressRangeList.Count

                        If Not chkDefineItem(arrayMax_IPv6Rejection.ToString(), objDefObject.IPv6Rejection.AddressRangeList.ArraySize) Then
                            setErrorItem(Constant.Fixed.FILTERING.V6Rejection_AddressRangeList_ArraySize)

                        Else

                            ' Uses the method-level i as its index, and that is the value
                            ' ErrorArrayPoint receives for this list.
                            For i = 0 To .AddressRangeList.Count - 1

                                With .AddressRangeList(i)

                                    ' Same emptiness check as for IPv6 admission; chkDefineItem
                                    ' below still runs on the same value.
                                    If String.IsNullOrEmpty(.StartAddress) Then
                                        Validater.ErrorArrayPoint = i
                                        setErrorItem(Constant.Fixed.FILTERING.V6Rejection_AddressRangeList_AddressRange_StartAddress)
                                    End If
                                    If Not chkDefineItem(.StartAddress, objDefObject.IPv6Rejection.AddressRangeList.AddressRange.StartAddress) Then
                                        Validater.ErrorArrayPoint = i
                                        setErrorItem(Constant.Fixed.FILTERING.V6Rejection_AddressRangeList_AddressRange_StartAddress)
                                    End If


                                End With

                            Next

                        End If
                    End If

                End With

            End With

            ' The list itself stays in Validater for the caller to read after the call.
            If Validater.ErrorLists.Count > 0 Then Return False

            Return True

        End Function

        '=========================================================================================
        '   機能：正規表現パターンとの完全一致チェック
        '=========================================================================================
        Private Shared Function chkPattern(ByVal tgtVal As String, ByVal tgtPattern As String) As Boolean

            ' The pattern is wrapped in ^ and $, so it must match the whole value and not just a
            ' part. Regex.Match throws ArgumentNullException if tgtVal is Nothing.
            Dim objMatch As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(tgtVal, "^" & tgtPattern & "$")

            Return objMatch.Success

        End Function

    End Class

End Namespace
