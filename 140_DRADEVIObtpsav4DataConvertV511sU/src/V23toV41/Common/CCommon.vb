' Maps V23 edit-state flags and V23 registered/unregistered strings onto their V41 equivalents;
' both methods are stateless and independent of each other.
Imports KoObj23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports KoObj41 = DRADEVIO.bt.psa.v4.DataObjectV41

Namespace V23toV41.Common
    ''' <summary>
    ''' 名称：共通変換クラス<br/>
    ''' 機能：共通的な変換を行う<br/>
    ''' 備考：<br/>
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' EnumEditFlagをV23から変換する
        ''' </summary>
        ''' <param name="objEditFlag">EnumCRUDtype</param>
        ''' <returns>変換後のEnum</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As KoObj23.Device.Common.CEnumDefine.EEditFlag _
                                ) As KoObj41.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven V23 flags is matched by name to the V41 flag of the same name, so
            ' the two enums need not share underlying numbers for the mapping to hold.
            Select Case objEditFlag
                Case KoObj23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return KoObj41.Device.Common.CEnumDefine.EEditFlag.Modified
                Case KoObj23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return KoObj41.Device.Common.CEnumDefine.EEditFlag.Appended
                Case KoObj23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return KoObj41.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case KoObj23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return KoObj41.Device.Common.CEnumDefine.EEditFlag.Registered
                Case KoObj23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return KoObj41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case KoObj23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return KoObj41.Device.Common.CEnumDefine.EEditFlag.OnError
                Case KoObj23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return KoObj41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' A value outside the seven cases falls through to here; Nothing returned as an enum
            ' becomes its default value, numeric zero.
            Return Nothing
        End Function

        ''' <summary>
        ''' V23からの本体登録/未登録を文字列から
        ''' 本体登録/未登録へ変換する
        ''' </summary>
        ''' <param name="strParam">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' VB string comparison treats Nothing as equal to an empty string, so both Nothing and
            ' an empty string return False instead of reaching CBool.
            If "" = strParam Then
                Return False
            End If

            ' CBool accepts True/False text in any case and numeric text, so for example "1" gives
            ' True and "0" gives False; any other text throws InvalidCastException.
            Return CBool(strParam)
        End Function

    End Class
End Namespace
