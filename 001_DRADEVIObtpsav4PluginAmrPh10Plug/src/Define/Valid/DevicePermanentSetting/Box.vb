' Validates the USB-related box settings against their definition, checking scan to USB, import
' from USB into a box and print from USB independently, so every failing item is passed to
' setErrorItem rather than stopping at the first; the result is true only if the shared
' Validater.ErrorLists is empty afterwards.
Option Strict On
Option Explicit On


Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent

Namespace Define.Valid.DevicePermanentSetting

    Public Class Box
        Inherits Check.CommonCheck

        ''' <summary>
        ''' バリデートを実行する。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <param name="objDefObject">定義内容</param>
        ''' <returns>バリデートOKの場合、true.バリデートNGの場合、false.</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Valid _
                (ByVal objCheckObject As v4.DataObjectV41.Device.AdminSetting.Permanent.CBox, ByVal objDefObject As Define.Objects.DevicePermanentSetting.CBox) As Boolean

            ' Errors from any earlier validation are discarded here because ErrorLists is shared
            ' across calls, so callers must read it before validating again.
            Validater.ErrorLists.Clear()

            ' The check object's UsbList is compared with the definition's UsbList one field at a
            ' time.
            With objCheckObject
                'USBリスト検索・表示 (IC-1)
                With .UsbList
                    'USBへスキャン
                    If Not chkDefineItem(.ScanToUsb, objDefObject.UsbList.ScanToUsb) Then
                        setErrorItem(Define.Constant.Fixed.BOX.BoxScanToUsb)
                    End If
                    'USBへのデータ取込み
                    If Not chkDefineItem(.UsbToBox, objDefObject.UsbList.UsbToBox) Then
                        setErrorItem(Define.Constant.Fixed.BOX.UsbToBox)
                    End If
                    'USBからの印刷
                    If Not chkDefineItem(.UsbPrint, objDefObject.UsbList.UsbPrint) Then
                        setErrorItem(Define.Constant.Fixed.BOX.UsbPrint)
                    End If
                End With
            End With

            If Validater.ErrorLists.Count > 0 Then
                Return False
            End If

            Return True

        End Function

    End Class
End Namespace
