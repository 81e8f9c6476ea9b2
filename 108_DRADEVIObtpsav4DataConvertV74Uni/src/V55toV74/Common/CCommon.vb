Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Namespace V55toV74.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V55 edit flag to the V74 flag of the same name, matching by name rather than
        ''' by numeric value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag
            Dim EEditFlag As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.ADD
                    EEditFlag = EEditFlag.ADD
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.DISCARD
                    EEditFlag = EEditFlag.DISCARD
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.MODIFY
                    EEditFlag = EEditFlag.MODIFY
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NONE
                    EEditFlag = EEditFlag.NONE
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.DELETE
                    EEditFlag = EEditFlag.DELETE
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.CANCEL
                    EEditFlag = EEditFlag.CANCEL
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.REPLACE
                    EEditFlag = EEditFlag.REPLACE
            End Select
            ' A source value that matches no Case leaves the local unassigned, so the V74 enum's
            ' zero value is returned and no error is raised.
            Return EEditFlag
        End Function

    End Class
End Namespace
