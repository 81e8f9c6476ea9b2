Imports V41_Device_Common = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports V72_Device_Common = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Namespace V41toV72.Common
    ''' <summary>
    ''' Helpers shared by the V41-to-V72 converters.
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' Maps each V41 edit flag to the V72 member of the same name, not by numeric value. A
        ''' value not listed below returns the V72 enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V41_Device_Common.CEnumDefine.EEditFlag) As V72_Device_Common.CEnumDefine.EEditFlag
            Dim objRet As V72_Device_Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case V41_Device_Common.CEnumDefine.EEditFlag.Update
                    objRet = V72_Device_Common.CEnumDefine.EEditFlag.Update
                Case V41_Device_Common.CEnumDefine.EEditFlag.None
                    objRet = V72_Device_Common.CEnumDefine.EEditFlag.None
                Case V41_Device_Common.CEnumDefine.EEditFlag.Create
                    objRet = V72_Device_Common.CEnumDefine.EEditFlag.Create
                Case V41_Device_Common.CEnumDefine.EEditFlag.Delete
                    objRet = V72_Device_Common.CEnumDefine.EEditFlag.Delete
                Case V41_Device_Common.CEnumDefine.EEditFlag.Copy
                    objRet = V72_Device_Common.CEnumDefine.EEditFlag.Copy
                Case V41_Device_Common.CEnumDefine.EEditFlag.Public
                    objRet = V72_Device_Common.CEnumDefine.EEditFlag.Public
                Case V41_Device_Common.CEnumDefine.EEditFlag.Master
                    objRet = V72_Device_Common.CEnumDefine.EEditFlag.Master
            End Select

            Return objRet
        End Function
    End Class
End Namespace
