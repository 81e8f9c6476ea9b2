Namespace V66toV511s.Common
    ''' <summary>
    ''' Maps enum values that both formats share.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Each V66 edit flag maps to the V511s flag of the same name. A flag added to the V66 enum
        ''' needs its own Case here to be carried over.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag

                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Add

                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.None

                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.ReAdd
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.ReAdd

                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.ReDelete
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.ReDelete

                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Edit

                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Delete

                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Undefined
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Undefined

            End Select

        End Function

    End Class

End Namespace
