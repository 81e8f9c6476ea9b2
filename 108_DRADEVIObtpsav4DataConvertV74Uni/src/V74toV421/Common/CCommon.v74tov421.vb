Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device

Namespace V74toV421.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each edit flag to the member of the same name. A value with no Case falls through
        ''' and returns the zero value of the target enum, so a new source member needs its own Case
        ''' here.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV421.Device.Common.CEnumDefine.EEditFlag
            Dim returnValue As DataObjectV421.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Add
                    returnValue = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Delete
                    returnValue = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Edit
                    returnValue = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Edit
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Invalid
                    returnValue = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Invalid
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.None
                    returnValue = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Order
                    returnValue = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Order
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Copy
                    returnValue = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Copy
            End Select

            Return returnValue
        End Function

    End Class
End Namespace
