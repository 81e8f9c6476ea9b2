' Maps the V42 edit-state flag onto the V69 flag with the same member name and returns the V69
' value.
Namespace V42toV69.Common
    Public Class CCommon
        ''' <summary>
        ''' Registered, Modified, Appended and Deleted each map to the V69 member of the same name,
        ''' and Select Case takes the first matching branch. A value matching none of these leaves
        ''' objEditFlagV42 at its default, the zero value of the V69 enum, and that is what is
        ''' returned.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
            Dim objEditFlagV42 As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                    objEditFlagV42 = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                    objEditFlagV42 = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                    objEditFlagV42 = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                    objEditFlagV42 = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                    objEditFlagV42 = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                    objEditFlagV42 = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                    objEditFlagV42 = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
            Return objEditFlagV42
        End Function

    End Class
End Namespace
