' Checks the three USB options of the box tab (scan to USB, USB to box, and direct USB print),
' each against its allowed set in the definition object. Valids clears the shared
' Validater.ErrorLists, records one item constant per failing option through
' CommonCheck.setErrorItem, and returns False if any were recorded.
Namespace Define.Valid.DevicePermanentSetting
    ''' <summary>
    ''' ボックスタブのチェック
    ''' </summary>
    ''' <remarks></remarks>
    Public Class Box
        Inherits DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Valid.Check.CommonCheck
        ''' <summary>
        ''' 項目チェック
        ''' </summary>
        ''' <param name="objCheckObject">対象dataObject</param>
        ''' <param name="objDefObject">許容範囲dataObject</param>
        ''' <returns>チェック結果</returns>
        ''' <remarks></remarks>
        Public Shared Function Valid(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.CBox, ByVal objDefObject As DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.DevicePermanentSetting.CBox) As Boolean

            'error list clear
            Validater.ErrorLists.Clear()

            'チェックメソッド
            With objCheckObject
                ' Inside this nested With, a leading dot reads the checked object's UsbList, so
                ' the allowed values must be reached through objDefObject.UsbList explicitly.
                With .UsbList
                    ' USBに対してスキャン
                    If (chkDefineItem(.ScanToUsb, objDefObject.UsbList.ScanToUsb) = False) Then
                        CommonCheck.setErrorItem(Constant.Fixed.BOX.BoxScanToUsb)
                    End If
                    'USBからボックスへ印刷
                    If (chkDefineItem(.UsbToBox, objDefObject.UsbList.UsbToBox) = False) Then
                        CommonCheck.setErrorItem(Constant.Fixed.BOX.UsbToBox)
                    End If
                    ' USBから直接印刷
                    If (chkDefineItem(.UsbPrint, objDefObject.UsbList.UsbPrint) = False) Then
                        CommonCheck.setErrorItem(Constant.Fixed.BOX.UsbPrint)
                    End If
                End With
            End With

            'エラーリストに値が含まれている場合
            If Validater.ErrorLists.Count > 0 Then
                Return False
            End If

            Return True

        End Function

    End Class
End Namespace
