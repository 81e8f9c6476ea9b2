' Maps a V50 edit flag onto the V401 edit flag of the same name, one Case per listed member.
Namespace V50toV401.Common
    Public Class CCommon

#Region "GetEditFlag"
        ''' <summary>
        ''' 編集フラグをV401用に変換する
        ''' </summary>
        ''' <param name="objEditFlag">変換元編集フラグ</param>
        ''' <returns>変換後編集フラグ</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DataObjectV401.Device.Common.CEnumDefine.EEditFlag
            ' Never assigned, so it holds the default value of the V401 enum type.
            Dim nReturn As DataObjectV401.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven listed V50 flags returns its namesake at once; any other value
            ' matches no Case and falls through to return nReturn. A member added to the V50 enum
            ' therefore maps to that default until a Case is written for it.
            Select Case objEditFlag
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return nReturn
        End Function
#End Region
    End Class
End Namespace
