' Maps a V53 edit flag onto the V41 edit flag of the same name, one case per value.
Namespace V53toV41.Common
    Public Class CCommon
        ''' <summary>
        ''' Seven V53 values are matched by name, not by number, so the numeric values of the two
        ''' enums need not agree. A value outside these cases reaches End Function without a Return
        ''' and yields the V41 enum's default, which is zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class
End Namespace
