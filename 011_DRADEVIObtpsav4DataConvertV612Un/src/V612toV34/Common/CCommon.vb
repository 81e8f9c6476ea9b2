' Maps each of seven named V612 edit flags to the V34 flag of the same name.
Namespace V612toV34.Common
Public Class CCommon
    ''' <summary>
    ''' EditFlagをV34に合わせて変更を行う
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV612.Device.Common.CEnumDefine.EEditFlag) As DataObjectV34.Device.Common.CEnumDefine.EEditFlag

        ' Any V612 value outside the seven Cases falls through and returns this default, the V34
        ' enum's zero value, rather than raising an error.
        GetEditFlag = Nothing

        Select Case objEditFlag
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

End Class
End Namespace
