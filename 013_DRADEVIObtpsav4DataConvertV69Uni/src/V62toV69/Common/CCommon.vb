' Maps a V62 edit-state flag to the same-named V69 flag, one case per member, so conversion code
' can carry an item's edit state across the two models.
Namespace V62toV69.Common
    Public Class CCommon

        ''' <summary>
        ''' when doing convert EditFlagFrom codeSetting to item
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV62.Device.Common.CEnumDefine.EEditFlag _
                                           ) As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
            ' Each listed V62 value returns its same-named V69 value, for example Deleted gives
            ' Deleted. A value not listed falls out of the Select without a Return, so the
            ' function yields the default of the V69 enum type, its zero value.
            Select Case objEditFlag
                Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class
End Namespace
