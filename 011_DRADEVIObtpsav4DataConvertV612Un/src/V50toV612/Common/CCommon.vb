Option Strict Off
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common

Namespace V50toV612.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V50 edit flag to the V612 member of the same name. A value not listed reaches
        ''' Case Else with no Return, so the caller gets the V612 enum's default value of zero. A
        ''' flag added to either enum needs a matching Case here.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DataObjectV612.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Created
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Created
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NeedModifiedMnoPermanentSetting
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NeedModifiedMnoPermanentSetting
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NeedModifiedMnoTemporarySetting
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NeedModifiedMnoTemporarySetting
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NeedSetMnoSetting
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NeedSetMnoSetting
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NeedSetNormal
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NeedSetNormal
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NeedSetPermanentMnoSetting
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NeedSetPermanentMnoSetting
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Normal
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Normal
                Case Else
            End Select
        End Function

    End Class
End Namespace
