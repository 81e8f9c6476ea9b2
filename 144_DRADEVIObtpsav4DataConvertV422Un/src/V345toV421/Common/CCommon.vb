Namespace V345toV421.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps an edit flag by name from the V345 enum to the V421 enum.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag
            Dim _result As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag = Nothing

            ' A value not listed here returns the default (zero) value of the V421 enum.
            Select Case objEditFlag
                Case v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Add
                    _result = v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Add
                Case v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.None
                    _result = v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.None
                Case v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Delete
                    _result = v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Delete
                Case v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modify
                    _result = v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modify
                Case v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.FactoryDefault
                    _result = v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.FactoryDefault
                Case v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.ModifyColorReset
                    _result = v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.ModifyColorReset
                Case v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.DeleteColorReset
                    _result = v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.DeleteColorReset

            End Select

            Return _result
        End Function

    End Class
End Namespace
