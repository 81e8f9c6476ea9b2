' Converts CAbbr address entries from the V4.1 model to the V3.1 model, either as a collection or
' as a single entry. The public methods forward unchanged to the same-named methods of
' UnityToUnity.V41toV31.Address.CAbbr. A collection goes either through CreateCollection followed
' by MoveCollection with a running start index, or through the one-call Convert overload. Two
' private helpers sit alongside: IsEnableSendMode classifies an entry's send mode, and
' ChengeBoolean turns a string into a Boolean.
Imports System

Namespace V41toV31.Address
    Public Class CAbbr

        ''' <summary>
        ''' 短縮コレクションの変換先作成処理
        ''' </summary>
        ''' <param name="sourceList">ConvertSource 変換元データ</param>
        ''' <returns>BlankDest 空の変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection) As bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.Address.CAbbr.CreateCollection(sourceList)
        End Function
        ''' <summary>
        ''' 短縮コレクションの内容変換処理
        ''' </summary>
        ''' <param name="sourceList">ConvertSource 変換元データ</param>
        ''' <param name="destList">ConvertDest 変換先データ</param>
        ''' <param name="intStartIndex">処理開始番号</param>
        ''' <returns>コピー後、次の処理開始番号</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection, ByRef destList As bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The returned index is the intStartIndex for the next call against the same destList.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function


        ''' <summary>
        ''' 指定された送信モードがDeviceV31で利用可能かどうかを判定する。
        ''' </summary>
        ''' <param name="source">送信モード</param>
        ''' <returns>True:対応 False:非対応</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV41.Device.Address.CAbbr) As Boolean
            Dim blnResult As Boolean
            Select Case source.WhatIsMySendMode
                ' Entries whose send mode is E_MAIL, FOLDER_FTP or DESKTOP are reported as not
                ' usable on V3.1.
                Case DataObjectV41.Device.Common.CEnumDefine.SendModeType.E_MAIL, _
                    DataObjectV41.Device.Common.CEnumDefine.SendModeType.FOLDER_FTP, _
                    DataObjectV41.Device.Common.CEnumDefine.SendModeType.DESKTOP
                    blnResult = False
                ' IFAX is also rejected; it has its own Case even though it gives the same answer.
                Case DataObjectV41.Device.Common.CEnumDefine.SendModeType.IFAX
                    blnResult = False
                ' Every other send mode counts as usable, including any V41 member not listed
                ' above.
                Case Else
                    blnResult = True
            End Select
            Return blnResult
        End Function

        ''' <summary>
        ''' 短縮アイテムの変換
        ''' </summary>
        ''' <param name="source">ConvertSource 変換元データ</param>
        ''' <param name="dest">ConvertDest 変換先データ</param>
        ''' <returns>ConvertDest 変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.Address.CAbbr, ByRef dest As bt.psa.v3.DataObjectV31.Device.Address.CAbbr) As bt.psa.v3.DataObjectV31.Device.Address.CAbbr
            ' This fills a caller-supplied dest, whereas the single-entry Convert overload takes
            ' only the source.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.Address.CAbbr.ConvertItem(source, dest)
        End Function

        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB string equality treats Nothing as equal to "", so both a null string and an empty
            ' string give False here instead of reaching CBool.
            If strParam = "" Then
                Return False
            End If
            ' CBool accepts "True" or "False" in any case, as well as numeric text. For example,
            ' "0" gives False and "5" gives True, while text such as "yes" throws
            ' InvalidCastException.
            Return CBool(strParam)
        End Function

        ''' <summary>
        ''' 短縮コレクションの変換
        ''' </summary>
        ''' <param name="sourceList">変換元短縮コレクション</param>
        ''' <returns>変換後短縮コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection) As bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection
            ' Overload resolution picks this method for a CAbbrCollection argument and picks the
            ' next one for a single CAbbr.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.Address.CAbbr.Convert(sourceList)
        End Function
        ''' <summary>
        ''' 短縮の変換
        ''' </summary>
        ''' <param name="source">変換元短縮</param>
        ''' <returns>変換後短縮</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CAbbr) As bt.psa.v3.DataObjectV31.Device.Address.CAbbr
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.Address.CAbbr.Convert(source)
        End Function

    End Class
End Namespace
