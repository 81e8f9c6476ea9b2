' Forwards the V40-to-V41 conversion of CAbbr entries and their collections to the same-named
' class reached through the V41Address alias and returns that class's results unchanged. A list
' can be built as a new collection in one call or copied into an existing one from a start index.
' A private check separately decides from an entry's own send mode whether that mode counts as
' enabled. No state is kept between calls.
Imports V40Device = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V41Device = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports V41Address = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Address

Namespace V40toV41.Address
    Public Class CAbbr

#Region " Function "

        ''' <summary>
        ''' 短縮一覧を作成する
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns>変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V40Device.Address.CAbbrCollection) As V41Device.Address.CAbbrCollection

            ' Returns the new V41 collection built by the called method from the whole V40 list.
            Return V41Address.CAbbr.CreateCollection(sourceList)

        End Function


        ''' <summary>
        ''' リストオブジェクトのコピー
        ''' </summary>
        ''' <param name="sourceList">コピー元リストオブジェクト</param>
        ''' <param name="destList">コピー先リストオブジェクト</param>
        ''' <param name="intStartIndex">開始位置INDEX</param>
        ''' <returns>コピー後のListObjectの数</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As V40Device.Address.CAbbrCollection, ByRef destList As V41Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' destList is ByRef, so the caller's variable follows any replacement made through it.
            ' The count returned comes from the called method.
            Return V41Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

        End Function


        ''' <summary>
        ''' 「送信モード」が有効か取得する.
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>設定可能な値か返す</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As V40Device.Address.CAbbr) As Boolean

            ' The mode is read from the entry itself through WhatIsMySendMode, so the answer
            ' depends only on that entry.
            Select Case source.WhatIsMySendMode()
                ' NotRegistered and FTP both give False, so an entry with no registered mode or
                ' with FTP counts as not enabled.
                Case V40Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     V40Device.Common.CEnumDefine.SendModeType.FTP, _
                     V40Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False

                ' Any other mode that WhatIsMySendMode returns counts as enabled.
                Case Else
                    Return True
            End Select

        End Function


#End Region

        ''' <summary>
        ''' オブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V40Device.Address.CAbbr, ByRef dest As V41Device.Address.CAbbr) As V41Device.Address.CAbbr

            ' dest is ByRef and handed on as is; the returned V41 entry is the called method's
            ' result.
            Return V41Address.CAbbr.ConvertItem(source, dest)

        End Function
    End Class
End Namespace
