Imports DRADEVIO.bt.psa.v3

Namespace V53toV31.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V53 edit flag to the V31 flag of the same name. A value not listed reaches End
        ''' Function and returns the enum's zero value, since Visual Basic returns the default of
        ''' the return type.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Active
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Active
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.New_Data
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.New_Data
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ProcessFail
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.ProcessFail
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Timeout
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Timeout
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Updated
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Updated
            End Select

        End Function
    End Class
End Namespace
