' Maps the V66 edit-state enumeration onto the V421 one member by member. This lets converted data
' keep its modified, appended, deleted, registered or error state.
Namespace V66toV421.Common
    Public Class CCommon
        ''' <summary>
        ''' 機能：編集フラグ変換
        ''' </summary>
        ''' <param name="objEditFlag">v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag</param>
        ''' <returns>v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag
            Dim set_flag As v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven listed members maps to the member with the same name. For example,
            ' V66 Deleted returns V421 Deleted, and V66 OnErrorDuplicate returns V421
            ' OnErrorDuplicate.
            Select Case objEditFlag
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            ' This line is reached only for a value not listed above. Because set_flag is never
            ' assigned, the result is the V421 enum's default value.
            Return set_flag

        End Function
    End Class

End Namespace
