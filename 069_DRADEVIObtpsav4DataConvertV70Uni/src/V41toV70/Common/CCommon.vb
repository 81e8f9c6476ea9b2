Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Namespace V41toV70.Common
    ''' <summary>
    ''' Translates edit flags between the two enum types member by member, by name rather than by
    ''' numeric value.
    ''' </summary>
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag) As DataObjectV70.Device.Common.CEnumDefine.EEditFlag
            Dim _resultEditFlag As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag
            ' A value not listed leaves _resultEditFlag unassigned, so the function returns the
            ' zero value of the V70 enum. Every new V41 member needs a case here.
            Select Case objEditFlag
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Insert
                    _resultEditFlag = DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Insert
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.None
                    _resultEditFlag = DataObjectV70.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Update
                    _resultEditFlag = DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Update
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Remove
                    _resultEditFlag = DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Remove
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.AuthChanged
                    _resultEditFlag = DataObjectV70.Device.Common.CEnumDefine.EEditFlag.AuthChanged
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.RemoveDeviceStatusAutoDeliveryOptions
                    _resultEditFlag = DataObjectV70.Device.Common.CEnumDefine.EEditFlag.RemoveDeviceStatusAutoDeliveryOptions
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.CommonDataUpdated
                    _resultEditFlag = DataObjectV70.Device.Common.CEnumDefine.EEditFlag.CommonDataUpdated
            End Select

            Return _resultEditFlag
        End Function
    End Class
End Namespace
