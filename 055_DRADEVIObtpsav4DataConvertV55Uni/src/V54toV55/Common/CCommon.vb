' Maps each version 54 edit state value to the version 55 member of the same name.
Imports v54 = DRADEVIO.bt.psa.v4.DataObjectV54
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55

Namespace V54toV55.Common
    '----------------------------------------------------------------------
    ' 変換系共通クラス
    '----------------------------------------------------------------------
    Public Class CCommon

        ''' <summary>
        ''' EditFlagの変換
        ''' </summary>
        ''' <param name="objEditFlag">save,link,remove</param>
        ''' <returns>Enum</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v54.Device.Common.CEnumDefine.EEditFlag) As V55.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven listed members maps to its namesake. Any other value matches no
            ' Case, so the function ends without a Return and yields the V55 enum's default value,
            ' the member numbered zero.
            Select Case objEditFlag
                Case v54.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V55.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v54.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V55.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v54.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V55.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v54.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V55.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v54.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v54.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V55.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v54.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class
End Namespace
