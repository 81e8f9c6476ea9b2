' Converts V7.1 address-book abbreviation data to V3.0 in two ways. CreateCollection,
' MoveCollection, ConvertItem and both CGroupAbbr and CProgramKey overloads step through V3.1,
' calling a V71toV31 converter and then a V31toV30 converter. The Convert overloads of CAbbr
' instead build each V3.0 item directly: they reset it to defaults, copy matching properties by
' reflection, and then map the edit flag separately. The list overload of CAbbr.Convert calls the
' item overload once per element, so every element gets that same per-item sequence.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address

Namespace V71toV30.Address
    Public Class CAbbr

#Region "コレクション"

        ''' <summary>
        ''' 省略宛先コレクション変換（V7.1 → V3.0）
        ''' </summary>
        ''' <param name="sourceList">変換元省略宛先コレクション（V7.1）</param>
        ''' <returns>変換先省略宛先コレクション（V3.0)</returns>
        Public Shared Function CreateCollection( _
                ByVal sourceList As CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection

            Dim oList As DataObjectV30.Device.Address.CAbbrCollection = Nothing

            ' Going through V3.1 means the V3.0 result depends on both the V71toV31 and the
            ' V31toV30 conversions of CAbbr.
            oList = V31toV30.Address.CAbbr.CreateCollection(V71toV31.Address.CAbbr.CreateCollection(sourceList))

            Return oList
        End Function

        ''' <summary>
        ''' 省略宛先コレクションブロック移動（V7.1 → V3.0）
        ''' </summary>
        ''' <param name="sourceList">変換元省略宛先コレクション（V7.1）</param>
        ''' <param name="destList">変換先省略宛先コレクション（V3.0）</param>
        ''' <param name="intStartIndex">【sourceList】コレクションの開始インデックス</param>
        ''' <returns>移動要素数</returns>
        Public Shared Function MoveCollection( _
                ByVal sourceList As CAbbrCollection, _
                ByRef destList As DataObjectV30.Device.Address.CAbbrCollection, _
                ByVal intStartIndex As Integer) As Integer

            Dim intMoveCount As Integer = -1
            ' The whole source list is converted to V3.1 first. intStartIndex and the caller's
            ' destList are used only by the V31toV30 block move.
            intMoveCount = V31toV30.Address.CAbbr.MoveCollection(V71toV31.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
            Return intMoveCount
        End Function

#End Region

#Region "単一項目"
        ''' <summary>
        ''' 省略宛先項目変換（V7.1 → V3.0）
        ''' </summary>
        ''' <param name="source">省略宛先項目（V7.1）</param>
        ''' <param name="dest">省略宛先項目（V3.0）</param>
        ''' <returns>変換先の省略宛先項目を返す</returns>
        Public Shared Function ConvertItem( _
                ByVal source As DataObjectV71.Device.Address.CAbbr, _
                ByRef dest As DataObjectV30.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr

            ' The V3.1 intermediate is built with a Nothing destination. Only the V31toV30 step
            ' receives the caller's ByRef dest, and its result is returned directly.
            Return V31toV30.Address.CAbbr.ConvertItem(V71toV31.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function

#End Region

        ''' <summary>
        ''' A new V3.0 list is built with one converted item per source item, in source order. For
        ''' example, three source entries give three entries, and an empty source gives an empty
        ''' list.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV30.Device.Address.CAbbrCollection
            For Each sourceItem As DataObjectV71.Device.Address.CAbbr In sourceList
                destList.Add(Convert(sourceItem))
            Next
            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV71.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
            Dim dest As New DataObjectV30.Device.Address.CAbbr
            ' Defaults are applied before the transfer, so properties the reflection copy writes
            ' replace defaults, and any property it does not write keeps its default value.
            dest.SetDefault(True)
            ' The reflection transfer is given this Object-typed variable rather than the typed
            ' dest.
            Dim destObject As Object = dest
            CTransferByReflection.Transfer(source, destObject)
            ' EditFlag is set after the reflection copy, so the value mapped by
            ' CCommon.GetEditFlag is the one left on the returned item, whatever the transfer
            ' wrote there.
            dest.EditFlag = V71toV30.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class

#Region "グループ短縮"

    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As DataObjectV71.Device.Address.CGroupAbbrCollection) As DataObjectV30.Device.Address.CGroupAbbrCollection
            ' Group abbreviations always pass through a V3.1 collection. The collection assigned
            ' on this line is replaced by the result of V71toV31 on the next line.
            Dim convertList As New DataObjectV31.Device.Address.CGroupAbbrCollection
            convertList = V71toV31.Address.CGroupAbbr.Convert(sourceList)
            Dim destList As DataObjectV30.Device.Address.CGroupAbbrCollection = V31toV30.Address.CGroupAbbr.Convert(convertList)
            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV71.Device.Address.CGroupAbbr) As DataObjectV30.Device.Address.CGroupAbbr
            Return V31toV30.Address.CGroupAbbr.Convert(V71toV31.Address.CGroupAbbr.Convert(source))
        End Function
    End Class

#End Region


#Region "プログラムキー"

    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As DataObjectV71.Device.Address.CProgramKeyCollection) As DataObjectV30.Device.Address.CProgramKeyCollection
            Dim convertList As New DataObjectV31.Device.Address.CProgramKeyCollection
            ' Program keys follow the same two-step path as group abbreviations, from V7.1 to V3.1
            ' with V71toV31 and then to V3.0 with V31toV30.
            convertList = V71toV31.Address.CProgramKey.Convert(sourceList)
            Dim destList As DataObjectV30.Device.Address.CProgramKeyCollection = V31toV30.Address.CProgramKey.Convert(convertList)
            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV71.Device.Address.CProgramKey) As DataObjectV30.Device.Address.CProgramKey
            Return V31toV30.Address.CProgramKey.Convert(V71toV31.Address.CProgramKey.Convert(source))
        End Function
    End Class

#End Region

End Namespace
