' Converts address-book abbreviation entries from V401 to V41 objects, as whole collections, fills
' from a start index, single items and bulk import conversion. The public methods forward to the
' same-named methods of DataConvertV41.UnityToUnity.V401toV41.Address.CAbbr. Two private helpers
' sit beside them: one decides from an entry's send mode whether it may be converted, and the
' other reads a parameter string as a Boolean.
Namespace V401toV41.Address

''' <summary>
''' Class Name : CAbbr
''' Class Outline : CAbbr情報変換クラス
''' Create Date : 20100518
''' Update Date :
''' </summary>
Public Class CAbbr

#Region "Abbr Collection"
    ''' <summary>
    ''' AbbrCollectionを変換する
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>変換されたAbbrCollection</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.Address.CAbbrCollection) _
                                              As DataObjectV41.Device.Address.CAbbrCollection

        ' The whole source collection is converted; no destination or start index is involved.
        CreateCollection = DataConvertV41.UnityToUnity.V401toV41.Address.CAbbr.CreateCollection(sourceList)

    End Function

    ''' <summary>
    ''' Abbr情報配列の情報を開始インデックから変換する
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <param name="destList">変換先</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>変換した数</returns>
    Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.Address.CAbbrCollection, _
                                        ByRef destList As DataObjectV41.Device.Address.CAbbrCollection, _
                                        ByVal intStartIndex As Integer) _
                                     As Integer

        ' This method has no explicit access modifier, which makes it Public by default in a VB
        ' class.
        MoveCollection = DataConvertV41.UnityToUnity.V401toV41.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

    End Function
#End Region

#Region "Abbr Item Empty"

    ''' <summary>
    ''' 送信モードが変換対象かを判定する
    ''' </summary>
    ''' <param name="source">送信元</param>
    ''' <returns>変換対象の場合True</returns>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV401.Device.Address.CAbbr) As Boolean
        ' The decision rests only on the mode reported by source.WhatIsMySendMode(). A source of
        ' Nothing makes that call throw a NullReferenceException.
        Select Case source.WhatIsMySendMode()
            Case DataObjectV401.Device.Common.CEnumDefine.SendModeType.ScanToDocumentService, _
                 DataObjectV401.Device.Common.CEnumDefine.SendModeType.ScanToUserSharedSmb, _
                 DataObjectV401.Device.Common.CEnumDefine.SendModeType.AppendSharedSmb
                'IOP要件によりFDSとSMBは変換しない
                Return False
            ' Every send mode other than the three listed counts as eligible.
            Case Else
                Return True
        End Select
    End Function
#End Region

#Region "Abbr Item"
    ''' <summary>
    ''' Abbrの情報を変換する。
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.Address.CAbbr, _
                                       ByRef dest As DataObjectV41.Device.Address.CAbbr) _
                               As DataObjectV41.Device.Address.CAbbr

        ' One entry is converted through the delegate; IsEnableSendMode is not consulted in this
        ' method.
        ConvertItem = DataConvertV41.UnityToUnity.V401toV41.Address.CAbbr.ConvertItem(source, dest)

    End Function

    ''' <summary>
    ''' 文字列の形を真偽値のformに変換する
    ''' </summary>
    ''' <param name="strParam">パラメータ値</param>
    ''' <returns>変換後の値</returns>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' In VB, Nothing compares equal to the empty string, so both Nothing and "" give False
        ' without reaching CBool.
        If strParam = "" Then
            Return False
        Else
            ' CBool accepts "True" or "False" in any case, and numeric text, so "1" gives True and
            ' "0" gives False. Other text, such as "yes", throws InvalidCastException.
            Return CBool(strParam)
        End If
    End Function
#End Region

#Region "Importデータの一括変換"
    ''' <summary>
    ''' DeviceDataの一括変換処理
    ''' </summary>
    ''' <param name="sourceList">変換前</param>
    Public Shared Function Convert(ByVal sourceList As DataObjectV401.Device.Address.CAbbrCollection) As DataObjectV41.Device.Address.CAbbrCollection

        ' This is the bulk import conversion of a whole collection, and it returns the delegate's
        ' V41 collection.
        Convert = DataConvertV41.UnityToUnity.V401toV41.Address.CAbbr.Convert(sourceList)

    End Function
    ''' <summary>
    ''' DeviceDataの一括変換処理
    ''' </summary>
    ''' <param name="source">変換前</param>
    Public Shared Function Convert(ByVal source As DataObjectV401.Device.Address.CAbbr) As DataObjectV41.Device.Address.CAbbr

        ' This single-entry overload is chosen by the argument's type.
        Convert = DataConvertV41.UnityToUnity.V401toV41.Address.CAbbr.Convert(source)

    End Function
#End Region

End Class
End Namespace
