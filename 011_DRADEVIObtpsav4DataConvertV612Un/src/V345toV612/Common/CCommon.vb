' Maps edit-state enum values from the V345 model onto the same-named values of the V612 model,
' one case per member.
Namespace V345toV612.Common
Public Class CCommon
    ''' <summary>
    ''' EditFlagのEnumを変換
    ''' </summary>
    ''' <param name="objEditFlag">設定情報.EditFlagの値</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag) As DataObjectV612.Device.Common.CEnumDefine.EEditFlag
        ' Matching is by member name, not by numeric value, so the two enums may number their
        ' members differently. A value not listed here matches no case and falls out of the
        ' Select, so the function returns the V612 enum's default, the value zero.
        Select Case objEditFlag
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function
End Class
End Namespace
