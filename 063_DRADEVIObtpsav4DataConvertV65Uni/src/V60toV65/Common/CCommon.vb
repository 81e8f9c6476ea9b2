Imports DRADEVIO.bt.psa.v4
Imports DataObjectV65bt = DRADEVIO.bt.psa.v4.DataObjectV65
Imports DataObjectV60bt = DRADEVIO.bt.psa.v4.DataObjectV60
Namespace V60toV65.Common
    ''' <summary>
    ''' Maps enum values between the V60 and V65 object models.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' convert edit flag to latest version
        ''' </summary>
        ''' <param name="objEditFlag">target object</param>
        ''' <returns>edit flag (latest)</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV60bt.Device.Common.CEnumDefine.EEditFlag) As DataObjectV65bt.Device.Common.CEnumDefine.EEditFlag

            ' As New on an enum yields its zero value. That value is returned when objEditFlag
            ' matches none of the cases below.
            Dim enmCurrentlyValue As New DataObjectV65bt.Device.Common.CEnumDefine.EEditFlag

            ' Each V60 flag maps to the V65 flag of the same name. A flag added to V60 needs its
            ' own case here, or it becomes the zero value without any error.
            Select Case objEditFlag
                Case DataObjectV60bt.Device.Common.CEnumDefine.EEditFlag.UnReference
                    enmCurrentlyValue = DataObjectV65bt.Device.Common.CEnumDefine.EEditFlag.UnReference
                Case DataObjectV60bt.Device.Common.CEnumDefine.EEditFlag.Add
                    enmCurrentlyValue = DataObjectV65bt.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV60bt.Device.Common.CEnumDefine.EEditFlag.Delete
                    enmCurrentlyValue = DataObjectV65bt.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV60bt.Device.Common.CEnumDefine.EEditFlag.Update
                    enmCurrentlyValue = DataObjectV65bt.Device.Common.CEnumDefine.EEditFlag.Update
                Case DataObjectV60bt.Device.Common.CEnumDefine.EEditFlag.Unregistered
                    enmCurrentlyValue = DataObjectV65bt.Device.Common.CEnumDefine.EEditFlag.Unregistered
                Case DataObjectV60bt.Device.Common.CEnumDefine.EEditFlag.Preview
                    enmCurrentlyValue = DataObjectV65bt.Device.Common.CEnumDefine.EEditFlag.Preview
                Case DataObjectV60bt.Device.Common.CEnumDefine.EEditFlag.UpdatePreview
                    enmCurrentlyValue = DataObjectV65bt.Device.Common.CEnumDefine.EEditFlag.UpdatePreview
            End Select

            Return enmCurrentlyValue

        End Function
    End Class
End Namespace
