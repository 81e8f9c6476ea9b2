Namespace V612toV34.Common
Public Class CCommon
    ''' <summary>
    ''' EditFlagをV34に合わせて変更を行う
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV612.Device.Common.CEnumDefine.EEditFlag) As DataObjectV34.Device.Common.CEnumDefine.EEditFlag

        ' Any V612 flag not listed below returns the V34 value whose underlying number is zero,
        ' instead of failing.
        GetEditFlag = Nothing

        ' Values are matched by name, so the two enums may number their members differently.
        Select Case objEditFlag
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Created
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Created
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.None
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modify
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modify
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Destroy
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Destroy
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Load
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Load
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.System
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.System
        End Select
    End Function

End Class
End Namespace
