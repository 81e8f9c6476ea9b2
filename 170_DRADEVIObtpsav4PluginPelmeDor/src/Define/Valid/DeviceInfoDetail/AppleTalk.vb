' Checks the three AppleTalk settings of a device object against the matching entries of a Define
' object: the enable flag, the printer name and the desired zone. It then reports whether all
' three passed. Errors go into the shared Validater.ErrorLists, which is cleared first, so the
' list read after the call holds only this call's findings.
Namespace Define.Valid.DeviceInfoDetail
    Public Class AppleTalk
        Inherits Check.CommonCheck
        ''' <summary>
        ''' Each failed chkDefineItem call records one error keyed by a Constant.Fixed.APPLE_TALK
        ''' item. All checks run even after a failure, so several errors can be listed at once.
        ''' </summary>
        Public Shared Function Valids( _
        ByVal objCheckObject As DataObjectV62.Device.AdminSetting.Network.CAppleTalk, _
        ByVal objDefObject As Objects.DeviceInfoDetail.CAppleTalk) As Boolean

            'エラーリストのクリア
            Validater.ErrorLists.Clear()

            Dim objElementObject As DataObjectV62.Device.AdminSetting.Network.CAppleTalk = objCheckObject

            'Enable
            If chkDefineItem(objElementObject.Enable, _
                             objDefObject.Enable) = False Then
                '該当項目がDefineに含まれていない場合
                Call setErrorItem(Constant.Fixed.APPLE_TALK.Enable)
            End If

            'PrinterName
            If chkDefineItem(objElementObject.PrinterName, _
                             objDefObject.PrinterName) = False Then
                '該当項目がDefineに含まれていない場合
                Call setErrorItem(Constant.Fixed.APPLE_TALK.PrinterName)
            End If

            'Zone_Desired
            If chkDefineItem(objElementObject.Zone.Desired, _
                             objDefObject.Zone.Desired) = False Then
                '該当項目がDefineに含まれていない場合
                Call setErrorItem(Constant.Fixed.APPLE_TALK.Zone_Desired)
            End If

            objElementObject = Nothing


            If Validater.ErrorLists.Count > 0 Then

                Return False
            End If

            Return True
        End Function

    End Class
End Namespace
