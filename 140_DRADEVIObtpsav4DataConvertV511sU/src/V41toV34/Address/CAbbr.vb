' Converts individual abbreviated-dial entries from the V4.1 data objects to the V3.4 ones. Each
' public method passes its arguments unchanged to the same-named method of
' DataConvertV41.UnityToUnity.V41toV34.Address.CAbbr and returns that result, so null handling and
' index arithmetic are decided there. The two private helpers work on their own: one sorts a V4.1
' entry's send mode into fax or non-fax, and the other turns a string into a Boolean.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace V41toV34.Address

    ''' <summary>
    ''' 個別短縮データ情報をConvertするクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' CAbbrCollection変換
        ''' </summary>
        ''' <param name="sourceList">変換対象インスタンス</param>
        ''' <returns>変換されたCAbbrCollectionクラス、もしくは、NULL</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection) As DataObjectV34.Device.Address.CAbbrCollection
            ' The result comes straight from the delegate, so callers must be ready for Nothing as
            ' well as a filled collection.
            Return DataConvertV41.UnityToUnity.V41toV34.Address.CAbbr.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' CAbbrCollection情報の移し変え
        ''' </summary>
        ''' <param name="sourceList">移し変え元インスタンス</param>
        ''' <param name="destList">移し変え先インスタンス</param>
        ''' <param name="intStartIndex">インデックス調整値</param>
        ''' <returns>移し変え終了時のインデックスを返す</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection, ByRef destList As DataObjectV34.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef, so the delegate may leave a different collection object in the
            ' caller's variable, not only add items to the one passed in.
            Return DataConvertV41.UnityToUnity.V41toV34.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

        End Function
        ''' <summary>
        ''' 個別短縮データ情報を作成する
        ''' </summary>
        ''' <param name="source">Convert元インスタンス</param>
        ''' <param name="dest">Convert先インスタンス</param>
        ''' <returns>Convertされた個別短縮データ情報クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.Address.CAbbr, _
        ByRef dest As DataObjectV34.Device.Address.CAbbr) As DataObjectV34.Device.Address.CAbbr
            ' dest is ByRef, so after the call the caller's variable may refer to another object
            ' than the one passed in.
            Return DataConvertV41.UnityToUnity.V41toV34.Address.CAbbr.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' 個別短縮の送信モードが有効か判定する
        ''' </summary>
        ''' <returns>Fax系の送信モードならFalse、それ以外はTrueを返す</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV41.Device.Address.CAbbr) As Boolean

            '個別短縮の短縮種別がFax系の場合はFalse
            Select Case source.WhatIsMySendMode()
                ' The three fax-family modes give False; every other WhatIsMySendMode value,
                ' including any not listed here, falls to Case Else and gives True.
                Case CEnumDefine.SendModeType.eSendModeFAX, _
                   CEnumDefine.SendModeType.eSendModeIFax, _
                   CEnumDefine.SendModeType.eSendModeLineFax
                    Return False
                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        ''' 文字列をBooleanに変換する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB's = treats Nothing as equal to "", so both a null and an empty string return
            ' False without reaching CBool.
            If (strParam = "") Then
                Return False
            Else
                ' CBool accepts True/False text in any case and numeric text ("0" gives False, "2"
                ' gives True); other text such as "yes" raises InvalidCastException to the caller.
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' CAbbrCollection変換
        ''' </summary>
        ''' <param name="sourceList">変換対象インスタンス</param>
        ''' <returns>変換されたCAbbrCollectionクラス、もしくは、NULL</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection) As DataObjectV34.Device.Address.CAbbrCollection
            ' Collection overload; VB picks it over the single-item Convert by the argument's
            ' static type.
            Return DataConvertV41.UnityToUnity.V41toV34.Address.CAbbr.Convert(sourceList)

        End Function

        ''' <summary>
        ''' CAbbr変換
        ''' </summary>
        ''' <param name="source">変換対象インスタンス</param>
        ''' <returns>変換されたCAbbrクラス、もしくは、NULL</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CAbbr) As DataObjectV34.Device.Address.CAbbr

            ' Single-entry overload; the delegate decides what a null source yields.
            Return DataConvertV41.UnityToUnity.V41toV34.Address.CAbbr.Convert(source)

        End Function


    End Class

End Namespace
