Imports DataObjectV70 = DRADEVIO.bt.psa.v4.DataObjectV70
Imports DataObjectV72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V70toV72.Common
    ''' <summary>
    ''' Shared helpers for V70 to V72 conversion.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Maps each V70 edit flag to the V72 flag of the same name. A value matching none of the
        ''' seven cases is returned as the V72 enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV70.Device.Common.CEnumDefine.EEditFlag) As DataObjectV72.Device.Common.CEnumDefine.EEditFlag
            Dim EditFlagV72 As DataObjectV72.Device.Common.CEnumDefine.EEditFlag
            ' A flag added to either enum needs its own case here. Without one it silently falls
            ' through to the zero value.
            Select Case objEditFlag
                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.ADD
                    EditFlagV72 = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.ADD
                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.NONE
                    EditFlagV72 = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NONE
                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.UPDATE
                    EditFlagV72 = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.UPDATE
                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.DELETE
                    EditFlagV72 = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.DELETE
                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.INVALID
                    EditFlagV72 = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.INVALID
                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.VALID
                    EditFlagV72 = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.VALID
                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.MERGE
                    EditFlagV72 = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.MERGE
            End Select
            Return EditFlagV72
        End Function
    End Class
End Namespace
