Namespace V67toV611.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps by member name, not by numeric value, so the two enums need not share underlying
        ''' numbers. A value not listed leaves the Select without a Return, giving the enum's
        ''' default (0).
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As DataObjectV611.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Added
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Added
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Commited
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Commited
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Duplicated
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Duplicated
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Edited
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Edited
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotCommited
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotCommited
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotEdited
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotEdited
            End Select

        End Function


    End Class

End Namespace
