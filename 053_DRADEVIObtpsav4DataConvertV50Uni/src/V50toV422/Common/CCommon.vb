' Maps a DataObjectV50 edit flag to the DataObjectV422 flag of the same name, using one Select
' Case arm per value.
Imports DataObjectV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DataObjectV422 = DRADEVIO.bt.psa.v4.DataObjectV422


Namespace V50toV422.Common
    Public Class CCommon

        ''' <summary>
        ''' 編集状態を取得する
        ''' </summary>
        ''' <param name="objEditFlag">編集状態</param>
        ''' <returns>設定画面編集状態</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DataObjectV422.Device.Common.CEnumDefine.EEditFlag

            ' Deleted, Registered, Appended and Modified are matched by name, not by numeric
            ' value, so the two enums may number them differently. A value that matches no arm
            ' leaves the Select without a Return, and the function then yields the V422 enum's
            ' default, value zero.
            Select Case objEditFlag
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select

        End Function

    End Class
End Namespace
