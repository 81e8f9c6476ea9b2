Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common

Namespace V52toV60.Common
    Public Class CCommon

        'EditFlag
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag) As DataObjectV60.Device.Common.CEnumDefine.EEditFlag
            ' The mapping is by name only. A value outside these cases matches nothing, and the
            ' function returns the default value of the V60 enum.
            Select Case objEditFlag
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Assignable
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Assignable
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Changed
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Changed
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Fixed
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Fixed
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Forbidden
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Forbidden
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NoChecked
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.NoChecked
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.ValidChecked
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.ValidChecked
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Warning
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Warning

            End Select
        End Function

    End Class
End Namespace
