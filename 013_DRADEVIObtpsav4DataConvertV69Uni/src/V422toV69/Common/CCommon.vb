Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine

Namespace V422toV69.Common

    Public Class CCommon
        ''' <summary>
        ''' Maps each V422 edit flag to the V69 flag of the same name. A value outside the seven
        ''' cases matches nothing. The function then returns the V69 enum's default (zero) value, as
        ''' VB does for an unassigned Function result.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag) As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Create
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Create
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Update
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Update
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.WaitForAdd
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.WaitForAdd
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.WaitForDelete
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.WaitForDelete
            End Select
        End Function


    End Class
End Namespace
