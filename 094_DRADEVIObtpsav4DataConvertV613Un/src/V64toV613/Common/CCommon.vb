Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common

Namespace V64toV613.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each older edit flag to the newer flag of the same name. A value not listed falls
        ''' through with _ret unassigned and returns the enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV64.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            Dim _ret As CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Add
                    _ret = CEnumDefine.EEditFlag.Add
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Delete
                    _ret = CEnumDefine.EEditFlag.Delete
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modify
                    _ret = CEnumDefine.EEditFlag.Modify
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Specify
                    _ret = CEnumDefine.EEditFlag.Specify
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Sort
                    _ret = CEnumDefine.EEditFlag.Sort
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.ChangeType
                    _ret = CEnumDefine.EEditFlag.ChangeType
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Decrypt
                    _ret = CEnumDefine.EEditFlag.Decrypt
            End Select

            Return _ret
        End Function
    End Class
End Namespace
