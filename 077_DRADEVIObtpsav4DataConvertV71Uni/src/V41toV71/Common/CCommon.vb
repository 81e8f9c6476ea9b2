Imports V4 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71

Namespace V41toV71.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V41 edit flag to the V71 member of the same name. A value outside the listed
        ''' cases matches no branch, and since EditFlag is never assigned it returns the enum's zero
        ''' value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V4.Device.Common.CEnumDefine.EEditFlag) As V71.Device.Common.CEnumDefine.EEditFlag
            Dim EditFlag As V71.Device.Common.CEnumDefine.EEditFlag

            Select Case CType(objEditFlag, V4.Device.Common.CEnumDefine.EEditFlag)
                Case V4.Device.Common.CEnumDefine.EEditFlag.Add
                    EditFlag = V71.Device.Common.CEnumDefine.EEditFlag.Add
                Case V4.Device.Common.CEnumDefine.EEditFlag.Duplicate
                    EditFlag = V71.Device.Common.CEnumDefine.EEditFlag.Duplicate
                Case V4.Device.Common.CEnumDefine.EEditFlag.None
                    EditFlag = V71.Device.Common.CEnumDefine.EEditFlag.None
                Case V4.Device.Common.CEnumDefine.EEditFlag.OverWrite
                    EditFlag = V71.Device.Common.CEnumDefine.EEditFlag.OverWrite
                Case V4.Device.Common.CEnumDefine.EEditFlag.Remove
                    EditFlag = V71.Device.Common.CEnumDefine.EEditFlag.Remove
                Case V4.Device.Common.CEnumDefine.EEditFlag.Other
                    EditFlag = V71.Device.Common.CEnumDefine.EEditFlag.Other
                Case V4.Device.Common.CEnumDefine.EEditFlag.Update
                    EditFlag = V71.Device.Common.CEnumDefine.EEditFlag.Update
            End Select

            Return EditFlag
        End Function

    End Class
End Namespace
