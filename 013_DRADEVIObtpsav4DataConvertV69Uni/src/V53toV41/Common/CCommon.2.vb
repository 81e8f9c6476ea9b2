Namespace V53toV41.Common
    ''' <summary>
    ''' Maps edit flags between the two model versions.
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' Each value maps to the member of the same name. A value not listed falls out of the
        ''' Select, and the function then returns the default (zero) value of the older enum.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Changed
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Changed
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Current
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Current
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Total
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Total
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Empty
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Empty
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Charge
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Charge
            End Select
        End Function
    End Class
End Namespace
