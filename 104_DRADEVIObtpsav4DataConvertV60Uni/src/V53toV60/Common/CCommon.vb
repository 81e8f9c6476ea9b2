Option Strict On

Namespace V53toV60.Common
    Public Class CCommon
        ''' <summary>
        ''' Each V53 flag maps to the V60 member of the same name. A value not listed falls through
        ''' with no Return, so the function yields the enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) _
            As DataObjectV60.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Remove
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Remove
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Removed
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Removed
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Replace
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Replace
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Replaced
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Replaced
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Update
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Update
            End Select

        End Function
    End Class
End Namespace
