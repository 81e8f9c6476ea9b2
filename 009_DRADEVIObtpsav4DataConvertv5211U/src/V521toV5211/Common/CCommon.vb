' Translates edit flags from the V521 enumeration to the V5211 enumeration. The track converter
' uses it to carry each record's EditFlag across.
Namespace V521toV5211.Common
    Public Class CCommon
        ''' <summary>
        ''' Each of the seven listed members maps to the V5211 member of the same name, not by
        ''' numeric value. Any other value leaves the Select without a Return, so the function
        ''' yields the default (zero) value of the V5211 enum.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag) As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class
End Namespace
