' Maps the V67 edit flag enum onto the V74 one, member by member name.
Namespace V67toV74.Common
Public Class CCommon

#Region "GetEditFlag"

    ''' <summary>Enum, Collectionなど実体に保持している場合のCDtoSに利用します</summary>
    ''' <param name="objEditFlag">変換するEditFlag</param>
    ''' <returns>変換済みEditFlag</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As DataObjectV74.Device.Common.CEnumDefine.EEditFlag
        ' This variable is never assigned, so it holds the default value of the V74 enum, which is
        ' what any V67 value outside the seven listed cases returns.
        Dim ReturnValue As DataObjectV74.Device.Common.CEnumDefine.EEditFlag

        ' Each listed V67 member returns the V74 member of the same name; for example, V67 Deleted
        ' gives V74 Deleted, whatever numbers the two enums give their members.
        Select Case objEditFlag
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return ReturnValue

    End Function

#End Region


End Class
End Namespace
