Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine

Namespace V612toV322.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each v6.1.2 edit flag to the v3.2.2 flag of the same name. A value not listed here
        ''' leaves the Select without a Return, so the function yields the default (zero) value of
        ''' EEditFlag.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag) As EEditFlag
            Select Case objEditFlag
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Update
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Update
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Search
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Search
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Analyze
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Analyze
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.DeleteByName
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.DeleteByName
            End Select

        End Function

    End Class
End Namespace
