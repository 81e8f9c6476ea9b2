' Maps a V50 edit-flag enum value to the V613 enum member with the same name, one case per member,
' and returns the V613 enum's default for any value not listed.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common

Namespace V50toV613.Common
    Public Class CCommon
#Region "GetEditFlag"
        ''' <summary>
        ''' 変更フラグ取得
        ''' </summary>
        ''' <param name="objEditFlag">変更フラグ</param>
        ''' <returns>変更フラグ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag
            ' Left unassigned, ret holds the enum's default (numeric zero), and that is what is
            ' returned for a value no case matches.
            Dim ret As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag    'initialize value as default = Nothing value
            '----------------------------------------------------------------------------------
            ' 変換
            '----------------------------------------------------------------------------------
            Select Case objEditFlag
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            ' Reached only when objEditFlag matches none of the seven cases.
            Return ret
        End Function
#End Region
    End Class
End Namespace
