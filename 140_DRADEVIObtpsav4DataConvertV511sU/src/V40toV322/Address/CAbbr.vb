' Converts abbreviated address entries from the V40 Address model to the V322 one, for whole
' collections and single items, by forwarding to CAbbr in the DataConvertV322 V40toV322.Address
' namespace. A private helper classifies a V40 entry as enabled or not from its WhatIsMySendMode
' result.
Option Strict Off
Option Explicit On
Imports v40CAbbr = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr
Imports v322CAbbr = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr
Imports ConvV322 = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Address

Namespace V40toV322.Address
''' <summary>
''' CAbbr を変換するクラス
''' </summary>
''' <remarks></remarks>
Public Class CAbbr

    ''' <summary>
    ''' データコレクションを変換する
    ''' </summary>
    ''' <param name="sourceList">変換元配列</param>
    ''' <returns>変換後データコレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection) As DataObjectV322.Device.Address.CAbbrCollection

        ' The full namespaces used here name the V40 source collection and its V322 result type.
        Return ConvV322.CAbbr.CreateCollection(sourceList)

    End Function
    ''' <summary>
    ''' データコレクションを新しいデータコレクションに移動する
    ''' </summary>
    ''' <param name="sourceList">移動元データコレクション</param>
    ''' <param name="destList">移動先データコレクション</param>
    ''' <param name="intStartIndex">移動元データコレクションのインデックス</param>
    ''' <returns>変換した件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection, ByRef destList As DataObjectV322.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

        ' intStartIndex and the ByRef destList go to the delegated method untouched, as does the
        ' count it returns.
        Return ConvV322.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' 未設定および未使用チェック
    ''' </summary>
    ''' <param name="source">チェック対象</param>
    ''' <returns>ある場合True</returns>
    ''' <remarks></remarks>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV40.Device.Address.CAbbr) As Boolean

        ' WhatIsMySendMode is called on source directly, so a source of Nothing raises a
        ' NullReferenceException.
        Select Case source.WhatIsMySendMode()
            ' Only the NotRegistered send mode leads to False.
            Case DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered

                Return False
            ' Any other SendModeType value counts as enabled and yields True.
            Case Else
                Return True
        End Select

    End Function
    ''' <summary>
    ''' データを変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v40CAbbr, ByRef dest As v322CAbbr) As v322CAbbr

        ' dest is ByRef, and the V322 object returned is the delegated method's result.
        Return ConvV322.CAbbr.ConvertItem(source, dest)
    End Function

End Class
End Namespace
