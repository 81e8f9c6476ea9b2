Imports KSS = DRADEVIO.bt.psa.v4.DataObjectV511s

Namespace V611toV511s.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each edit flag member one to one onto the member of the same name in the older
        ''' format.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV611.Device.Common.CEnumDefine.EEditFlag) As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag

                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.E_EditFlag_Enable
                    Return KSS.Device.Common.CEnumDefine.EEditFlag.E_EditFlag_Enable

                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.E_EditFlag_Disable
                    Return KSS.Device.Common.CEnumDefine.EEditFlag.E_EditFlag_Disable

                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.E_EditFlag_AvailableOnEnable
                    Return KSS.Device.Common.CEnumDefine.EEditFlag.E_EditFlag_AvailableOnEnable

                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.E_EditFlag_AvailableOnDisable
                    Return KSS.Device.Common.CEnumDefine.EEditFlag.E_EditFlag_AvailableOnDisable

                    ' ADD 2014/08/14 データ区分コンバート機能 >>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.E_EditFlag_Mask
                    Return KSS.Device.Common.CEnumDefine.EEditFlag.E_EditFlag_Mask

                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.E_EditFlag_ReadOnly
                    Return KSS.Device.Common.CEnumDefine.EEditFlag.E_EditFlag_ReadOnly

                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.E_EditFlag_Rewrite
                    Return KSS.Device.Common.CEnumDefine.EEditFlag.E_EditFlag_Rewrite
                    ' ADD 2014/08/14<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<
            End Select

            ' A value matched by no Case falls through to here. Nothing converts to the enum's
            ' zero value rather than raising an error, so a source member without a Case is mapped
            ' to that value.
            Return Nothing

        End Function

    End Class

End Namespace
