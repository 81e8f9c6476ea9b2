Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports V613 = DRADEVIO.bt.psa.v4.DataObjectV613
Namespace V422toV613.Common
    ''' <summary>
    ''' Maps enum values shared by both data-model versions.
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' 編集状態(EEditFlag)の変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V422.Device.Common.CEnumDefine.EEditFlag) As V613.Device.Common.CEnumDefine.EEditFlag
            ' Each value maps to the member with the same name. A source value not listed leaves
            ' enumEditFlag at its default, the V613 member whose value is zero, with no error.
            Dim enumEditFlag As V613.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case V422.Device.Common.CEnumDefine.EEditFlag.Add
                    enumEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add
                Case V422.Device.Common.CEnumDefine.EEditFlag.Delete
                    enumEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Delete
                Case V422.Device.Common.CEnumDefine.EEditFlag.Update
                    enumEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Update
                Case V422.Device.Common.CEnumDefine.EEditFlag.WithoutRegisteringInDBAndDevice
                    enumEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.WithoutRegisteringInDBAndDevice
                Case V422.Device.Common.CEnumDefine.EEditFlag.NewRecord
                    enumEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NewRecord
                Case V422.Device.Common.CEnumDefine.EEditFlag.UpdateByCSV
                    enumEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.UpdateByCSV
                Case V422.Device.Common.CEnumDefine.EEditFlag.Reserve
                    enumEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Reserve
            End Select

            Return enumEditFlag

        End Function
    End Class
End Namespace
