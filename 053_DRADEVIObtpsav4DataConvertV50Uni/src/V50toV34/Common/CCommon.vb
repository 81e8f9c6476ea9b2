' Maps the V50 edit flag enumeration onto the V34 one member by member, so converted records keep
' their edit state.
Imports DV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Namespace V50toV34.Common
Public Class CCommon


    ''' <summary>
    ''' 編集フラグ取得処理
    ''' </summary>
    ''' <param name="objEditFlag">V50版</param>
    ''' <returns>V34版</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DV50.Device.Common.CEnumDefine.EEditFlag) As DV34.Device.Common.CEnumDefine.EEditFlag
        ' Returned only when no Case matches. It is never assigned, so any V50 value outside the
        ' seven handled members yields the V34 enum's zero value.
        Dim strEditFlag As DV34.Device.Common.CEnumDefine.EEditFlag

        ' Each V50 member maps to the V34 member of the same name, for example Deleted to Deleted,
        ' so the numeric values of the two enums are not relied on.
        Select Case objEditFlag
            Case DV50.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DV34.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DV50.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DV34.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DV34.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DV50.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DV34.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DV50.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DV34.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return strEditFlag
    End Function

End Class
End Namespace
