' Validates the USB settings of a box configuration by comparing ScanToUsb, UsbToBox and UsbPrint
' against the matching entries of the definition object's UsbList, using the inherited
' chkDefineItem. The shared Validater.ErrorLists is cleared first, each mismatch is then recorded
' through setErrorItem with its BOX constant, and Valid returns True only when that list is empty.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Constant

Namespace Define.Valid.DevicePermanentSetting
    Public Class Box
        Inherits DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Valid.Check.CommonCheck

        Public Shared Function Valid(ByVal objCheckObject As DataObjectV67.Device.AdminSetting.Permanent.CBox, _
                                     ByVal objDefObject As Objects.DevicePermanentSetting.CBox) As Boolean
            Validater.ErrorLists.Clear()


            With objCheckObject
                ' Only UsbList members are checked, and other members of the box setting are not
                ' examined here.
                With .UsbList
                    'ScanToUsb
                    If Not chkDefineItem(.ScanToUsb, objDefObject.UsbList.ScanToUsb) Then
                        setErrorItem(Constant.Fixed.BOX.BoxScanToUsb)
                    End If

                    'UsbToBox
                    If Not chkDefineItem(.UsbToBox, objDefObject.UsbList.UsbToBox) Then
                        setErrorItem(Constant.Fixed.BOX.UsbToBox)
                    End If

                    'UsbPrint
                    If Not chkDefineItem(.UsbPrint, objDefObject.UsbList.UsbPrint) Then
                        setErrorItem(Constant.Fixed.BOX.UsbPrint)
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
