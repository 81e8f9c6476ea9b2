' Translates an edit flag from the V511s enumeration into the V51 enumeration member with the same
' name.
Namespace V511stov51.Common
    Public Class CCommon
        ''' <summary>
        ''' Seven members are mapped one to one. Any other value falls out of the Select without a
        ''' Return, so the function returns the enum's default value, the one whose underlying
        ''' number is 0.
        ''' </summary>
        Public Shared Function GetEditFlag(objEditFlag As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV51.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class
End Namespace
