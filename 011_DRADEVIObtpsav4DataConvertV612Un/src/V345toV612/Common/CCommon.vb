Namespace V345toV612.Common
Public Class CCommon
    ''' <summary>
    ''' EditFlagのEnumを変換
    ''' </summary>
    ''' <param name="objEditFlag">設定情報.EditFlagの値</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag) As DataObjectV612.Device.Common.CEnumDefine.EEditFlag
        ' Values are mapped by member name, so the numeric values of the two enums need not match.
        ' A value with no Case here returns the default value of the V612 enum, so a member added
        ' to either enum needs a matching Case.
        Select Case objEditFlag
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Add
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.None
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Update
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Update
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Delete
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.DeletePermanently
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.DeletePermanently
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Get
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Get
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Verify
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Verify
        End Select
    End Function
End Class
End Namespace
