' Maps the 5.1.5 edit-state enumeration onto the 6.6 one. The two enums are imported under the
' aliases SourceEnum and DestEnum, so matching members can be named side by side in the one
' function.
Imports SourceEnum = DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine
Imports DestEnum = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine

Namespace V515stoV66.Common
'-----------------------------------------------------------------------------
' クラス名 : CCommon
'
' 機能.
'   共通の変換処理を行います.
'   変換元はUnityのバージョン5.1.5-〇です.
'
' 備考.
'
' 構文.
' Public Class CCommon
'-----------------------------------------------------------------------------
Public Class CCommon

#Region "GetEditFlag"
    '-----------------------------------------------------------------------------
    ' 機能.
    '   編集フラグを返します.
    '   <br>本関数は内部使用のためPublicですが利用しないで下さい.
    '   
    '-----------------------------------------------------------------------------
    '@param[in]  objEditFlag      5.1.5 データオブジェクトの現在の編集状態
    '@retval EEditFlag            編集フラグ(修正, 新規)
    '-----------------------------------------------------------------------------
    Public Shared Function GetEditFlag(ByVal objEditFlag As SourceEnum.EEditFlag) As DestEnum.EEditFlag

        ' Matching is by member name, with one case per member, so the two enums may give a name
        ' different numeric values without breaking the conversion; for example,
        ' SourceEnum.EEditFlag.Deleted becomes DestEnum.EEditFlag.Deleted.
        Select Case objEditFlag
            Case SourceEnum.EEditFlag.Modified
                Return DestEnum.EEditFlag.Modified
            Case SourceEnum.EEditFlag.Appended
                Return DestEnum.EEditFlag.Appended
            Case SourceEnum.EEditFlag.Deleted
                Return DestEnum.EEditFlag.Deleted
            Case SourceEnum.EEditFlag.Registered
                Return DestEnum.EEditFlag.Registered
            Case SourceEnum.EEditFlag.NotRegistered
                Return DestEnum.EEditFlag.NotRegistered
            Case SourceEnum.EEditFlag.OnError
                Return DestEnum.EEditFlag.OnError
            Case SourceEnum.EEditFlag.OnErrorDuplicate
                Return DestEnum.EEditFlag.OnErrorDuplicate
        End Select

    End Function
#End Region


End Class
End Namespace
