Namespace V62toV69.Common
    ''' <summary>
    ''' Helpers shared by the V62-to-V69 converters.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' when doing convert EditFlagFrom codeSetting to item
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV62.Device.Common.CEnumDefine.EEditFlag _
                                           ) As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
            ' Each V62 member maps to the V69 member of the same name, not the same numeric value.
            ' The mapping therefore holds even if the two enums number their members differently.
            ' A member added to either enum needs its own case here.
            Select Case objEditFlag
                Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modify
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modify
                Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NA
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.NA
                Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NG_Conflict
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.NG_Conflict
                Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NG_Forcelock
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.NG_Forcelock
                Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.None
            End Select
        End Function

    End Class
End Namespace
