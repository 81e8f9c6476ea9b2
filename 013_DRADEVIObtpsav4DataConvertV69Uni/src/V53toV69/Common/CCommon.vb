Namespace V53toV69.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V53 edit flag to the V69 member of the same name.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag
            ' A value with no case leaves result at the enum's zero value, so a new V53 member
            ' must get its own case here or it converts without error to that value.
            Select Case objEditFlag

                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Import
                    result = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Import

                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Initialized
                    result = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Initialized

                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.[New]
                    result = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.[New]

                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Update
                    result = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Update

                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete
                    result = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Delete

                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DeleteAll
                    result = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.DeleteAll

                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.AppendUpdate
                    result = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.AppendUpdate

            End Select

            Return result
        End Function
    End Class
End Namespace
