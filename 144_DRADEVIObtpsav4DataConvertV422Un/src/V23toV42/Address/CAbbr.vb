' Converts address abbreviation data from the v2.3 object model to the v4.2 model by forwarding
' each call unchanged to the same-named members of the v4 class V23toV42.Address.CAbbr, so the
' mapping rules live there and this class only re-exposes them under this namespace. It keeps no
' state and needs no call order; CreateCollection builds a new target collection, while
' MoveCollection and ConvertItem take a target the caller supplies.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine

Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine

Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV42.Common

Imports System.Windows


Namespace V23toV42.Address
Public Class CAbbr

#Region "Create"
    ''' <summary>
    ''' Abbrコレクションの作成
    ''' </summary>
    ''' <param name="sourceList">移行元Abbrコレクション</param>
    ''' <returns>移行先Abbrコレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v4.DataObjectV42.Device.Address.CAbbrCollection
        ' Starts as Nothing and is replaced by whatever the delegated converter returns, so a
        ' Nothing from it passes straight to the caller.
        Dim result As v4.DataObjectV42.Device.Address.CAbbrCollection = Nothing
        result = v4.DataConvertV42.UnityToUnity.V23toV42.Address.CAbbr.CreateCollection(sourceList)

        Return result

    End Function
#End Region

#Region "移動メソッド"
    ''' <summary>
    ''' Abbrコレクションの内容をコピー
    ''' </summary>
    ''' <param name="sourceList">移行元Abbrコレクション</param>
    ''' <param name="destList">移行先Abbrコレクション</param>
    ''' <param name="intStartIndex">移行先開始位置</param>
    ''' <returns>終了位置</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As v4.DataObjectV42.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim intEndIndex As Integer
        ' The end position reported after copying from intStartIndex is passed back without
        ' adjustment.
        intEndIndex = v4.DataConvertV42.UnityToUnity.V23toV42.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

        Return intEndIndex
    End Function
#End Region

#Region "アイテム変換"
    ''' <summary>
    ''' Abbrアイテム変換
    ''' </summary>
    ''' <param name="source">移行元Abbr</param>
    ''' <param name="dest">移行先Abbr</param>
    ''' <returns>移行先Abbr</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, _
                                       ByRef dest As v4.DataObjectV42.Device.Address.CAbbr) As v4.DataObjectV42.Device.Address.CAbbr

        ' Because dest is ByRef, assigning the result here also updates the caller's variable, so
        ' it and the return value refer to the same converted item.
        dest = v4.DataConvertV42.UnityToUnity.V23toV42.Address.CAbbr.ConvertItem(source, dest)

        Return dest
    End Function
#End Region

End Class

End Namespace
