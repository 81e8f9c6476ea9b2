' Maps the V511s edit-state enum onto the V72 one, pairing each member with the member of the same
' name.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V511stoV72.Common
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72
Imports V511s = DRADEVIO.bt.psa.v4.DataObjectV511s


Namespace V511stoV72.Common
    Public Class CCommon

        ''' <summary>
        ''' 編集フラグの指定
        ''' </summary>
        ''' <param name="objEditFlag">編集フラグ</param>
        ''' <returns></returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V511s.Device.Common.CEnumDefine.EEditFlag) As V72.Device.Common.CEnumDefine.EEditFlag
            ' This local is never assigned. Any source value not listed below falls through, and
            ' the V72 enum's default value is returned.
            Dim edit As V72.Device.Common.CEnumDefine.EEditFlag
            ' Each case maps to the same-named member, so Modified stays Modified and
            ' OnErrorDuplicate stays OnErrorDuplicate. A member added to either enum without a new
            ' case here comes back as the default.
            Select Case objEditFlag
                Case V511s.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V72.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V511s.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V72.Device.Common.CEnumDefine.EEditFlag.Appended
                Case V511s.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V72.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case V511s.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V72.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V511s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case V511s.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V72.Device.Common.CEnumDefine.EEditFlag.OnError
                Case V511s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return edit
        End Function
    End Class
End Namespace
