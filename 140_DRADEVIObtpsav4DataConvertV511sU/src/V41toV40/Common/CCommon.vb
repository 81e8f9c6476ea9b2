Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace V41toV40.Common

    ''' <summary>
    ''' Maps edit flags from the V41 model to V40. It is kept in this assembly instead of forwarded
    ''' to the V41 converter library.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Each V41 member maps to the V40 member of the same name. If a member is added to either
        ''' enum, add a Case here in step with it, and keep the V401 copy of this method the same.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag) As DataObjectV40.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NOR
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NOR
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.INS
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.INS
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.DEL
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.DEL
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.UPD
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.UPD
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NON
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NON
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.CLR
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.CLR
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.SPC
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.SPC
            End Select
        End Function

    End Class

End Namespace
