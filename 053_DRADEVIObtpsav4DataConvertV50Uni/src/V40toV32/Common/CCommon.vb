Imports CV30 = DRADEVIO.bt.psa.v3.DataObjectV32

Namespace V40toV32.Common
    ''' <summary>
    ''' Maps edit flags from the V40 device model to the same-named flags of the V32 model.
    ''' </summary>
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As CV30.Device.Common.CEnumDefine.EEditFlag

            ' Each case matches by member name, not numeric value, so the two enums may be
            ' numbered differently. A flag with no case returns the V32 enum's default (zero)
            ' value.
            Select Case objEditFlag
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.PrivateDeviceUnReGist
                    Return CV30.Device.Common.CEnumDefine.EEditFlag.PrivateDeviceUnReGist
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.PrivateUpdate
                    Return CV30.Device.Common.CEnumDefine.EEditFlag.PrivateUpdate
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.ReGist
                    Return CV30.Device.Common.CEnumDefine.EEditFlag.ReGist
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.SharedDeviceUnReGist
                    Return CV30.Device.Common.CEnumDefine.EEditFlag.SharedDeviceUnReGist
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.SharedUpdate
                    Return CV30.Device.Common.CEnumDefine.EEditFlag.SharedUpdate
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.UnRegist
                    Return CV30.Device.Common.CEnumDefine.EEditFlag.UnRegist
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Update
                    Return CV30.Device.Common.CEnumDefine.EEditFlag.Update
            End Select

        End Function
     End Class


End Namespace
