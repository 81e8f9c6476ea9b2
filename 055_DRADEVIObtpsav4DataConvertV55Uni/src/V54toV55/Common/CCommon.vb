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
            ' Each V54 flag maps to the V55 flag of the same name. A value not listed here falls
            ' out of the Select, and the function returns the enum's zero value instead of
            ' throwing, so a new V54 member needs its own Case.
            Select Case objEditFlag
                Case v54.Device.Common.CEnumDefine.EEditFlag.Save
                    Return V55.Device.Common.CEnumDefine.EEditFlag.Save
                Case v54.Device.Common.CEnumDefine.EEditFlag.Unknown
                    Return V55.Device.Common.CEnumDefine.EEditFlag.Unknown
                Case v54.Device.Common.CEnumDefine.EEditFlag.Link
                    Return V55.Device.Common.CEnumDefine.EEditFlag.Link
                Case v54.Device.Common.CEnumDefine.EEditFlag.Remove
                    Return V55.Device.Common.CEnumDefine.EEditFlag.Remove
                Case v54.Device.Common.CEnumDefine.EEditFlag.Keep
                    Return V55.Device.Common.CEnumDefine.EEditFlag.Keep
                Case v54.Device.Common.CEnumDefine.EEditFlag.Shortcut
                    Return V55.Device.Common.CEnumDefine.EEditFlag.Shortcut
                Case v54.Device.Common.CEnumDefine.EEditFlag.NotSet
                    Return V55.Device.Common.CEnumDefine.EEditFlag.NotSet
            End Select
        End Function

    End Class
End Namespace
