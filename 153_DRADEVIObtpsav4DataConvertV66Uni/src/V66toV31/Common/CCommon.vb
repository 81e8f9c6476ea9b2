Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter

Namespace V66toV31.Common
    ''' <summary>
    ''' Common Konverter für V66 zu 3.x
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Maps each edit flag to the older flag of the same name. Any value not listed falls out
        ''' of the Select, and the function returns the enum's default (zero) value without raising
        ''' an error.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.ADD
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.ADD
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.READ
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.READ
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.DELETE
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.DELETE
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.MODIFY
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.MODIFY
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.COPY
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.COPY
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.PRINT
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.PRINT
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.UP
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.UP
            End Select

        End Function

    End Class
End Namespace
