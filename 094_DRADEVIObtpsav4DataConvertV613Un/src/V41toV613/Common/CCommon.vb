Option Strict On

Namespace V41toV613.Common

    Public Class CCommon

        ''' <summary>
        ''' Maps each V4.1 edit flag to the V6.13 member of the same name. A value outside the seven
        ''' cases falls through and returns the V6.13 enum's zero value, since ret is never
        ''' assigned.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag) As DataObjectV613.Device.Common.CEnumDefine.EEditFlag

            Dim ret As DataObjectV613.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag

                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Add
                    ret = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add

                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.None
                    ret = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.None

                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modify
                    ret = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modify

                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Delete
                    ret = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Delete

                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.ModifyOld
                    ret = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.ModifyOld

                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Initialized
                    ret = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Initialized

                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.DeleteAll
                    ret = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.DeleteAll

            End Select

            Return ret

        End Function

    End Class

End Namespace
