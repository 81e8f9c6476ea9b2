' Gives the V32toV41 address-book abbreviation conversions a home in this namespace by handing
' each public call straight to the matching CAbbr method in
' DataConvertV41.UnityToUnity.V32toV41.Address. Collection building, moving into an existing
' collection and single-item conversion therefore behave as they do there. The one member with its
' own logic is a private send-mode check.
Option Explicit On
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common

Namespace V32toV41.Address
    ''' <summary>
    ''' <para>アドレス帳短縮クラス（変換クラス）</para>
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' <para>アドレス帳短縮コレクションの作成処理</para>
        ''' </summary>
        ''' <param name="sourceList">引継元データ</param>
        ''' <returns> - </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection( _
        ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection) _
        As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection

            ' Returns whatever collection the DataConvertV41 method builds; no conversion is done
            ' here.
            Return DataConvertV41.UnityToUnity.V32toV41.Address.CAbbr.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' <para>指定アドレス帳短縮コレクション設定</para>
        ''' </summary>
        ''' <param name="sourceList">引継元データ</param>
        ''' <param name="destList">引継先データ(OUT)</param>
        ''' <param name="intStartIndex">設定開始インデックス</param>
        ''' <returns>設定数</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection( _
        ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, _
        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection, _
        ByVal intStartIndex As Integer) _
        As Integer

            ' destList is handed on ByRef, so if the callee assigns a different collection the
            ' caller's variable sees it; the returned count is passed through unchanged.
            Return DataConvertV41.UnityToUnity.V32toV41.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' <para>V4.0アドレス帳短縮項目がV3.2のデータ項目と対応関係あるか判断する処理（True=設定可能）</para>
        ''' </summary>
        ''' <param name="source">保存前の短縮データ</param>
        ''' <returns> - </returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr) As Boolean
            ' Maps the mode reported by WhatIsMySendMode to a flag: NotRegistered gives False and
            ' any other mode gives True.
            Select Case source.WhatIsMySendMode()
                Case CEnumDefine.SendModeType.NotRegistered, _
                     CEnumDefine.SendModeType.NotRegistered, _
                     CEnumDefine.SendModeType.NotRegistered
                    'Group、Omit、PCは変換しない
                    Return False

                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        ''' <para>V4.0の1アドレス帳短縮項目の設定処理</para>
        ''' </summary>
        ''' <param name="source">設定元データ</param>
        ''' <param name="dest">設定先データ</param>
        ''' <returns>変換後のデータ</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem( _
    ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr, _
    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr) _
     As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr

            ' dest is ByRef here and in the call, so any object the callee assigns to it reaches
            ' the caller's variable.
            Return DataConvertV41.UnityToUnity.V32toV41.Address.CAbbr.ConvertItem(source, dest)

        End Function
    End Class
End Namespace
