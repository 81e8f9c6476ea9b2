' Converts V65 abbreviated address entries to the V30 form in two ways. CreateCollection,
' MoveCollection and ConvertItem route through V31 objects, converting V65 to V31 and then V31 to
' V30 with the existing converters. The Convert overloads skip V31. The collection overload
' converts each entry with the item overload, which fills a defaulted V30 object by reflection and
' then maps the edit flag separately.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V65toV30.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Plugin
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v3

Namespace V65toV30.Address
    ''' <summary>
    ''' Abbr　のコンバート
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        ''' <summary>
        ''' SingleAddress コンバート コレクション
        ''' </summary>
        ''' <param name="sourceList">入力(3.1)</param>
        ''' <returns>出力(3.0)</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV65.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection

            ' The V31 collection is only an intermediate; the V31toV30 stage builds the returned
            ' V30 collection from it.
            Dim destList As DataObjectV31.Device.Address.CAbbrCollection

            'SingleAddress
            destList = V65toV31.Address.CAbbr.CreateCollection(sourceList)
            Return V31toV30.Address.CAbbr.CreateCollection(destList)

        End Function
        ''' <summary>
        ''' SingleAddress コンバート(途中位置指定_ユーザデータに追加するので）
        ''' </summary>
        ''' <param name="sourceList">入力(3.1)</param>
        ''' <param name="destList">入力(3.0)</param>
        ''' <param name="intStartIndex">開始インデべス</param>
        ''' <returns>移行件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV65.Device.Address.CAbbrCollection _
                                , ByRef destList As DataObjectV30.Device.Address.CAbbrCollection _
                                , ByVal intStartIndex As Integer) As Integer
            ' The whole source list is converted to V31 first. The start index and the caller's
            ' V30 list are used only by the V31toV30 MoveCollection, whose count is returned.
            Dim destList31 As DataObjectV31.Device.Address.CAbbrCollection

            'SingleAddress
            destList31 = V65toV31.Address.CAbbr.CreateCollection(sourceList)
            Return V31toV30.Address.CAbbr.MoveCollection(destList31, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' SingleAddress コンバート
        ''' </summary>
        ''' <param name="source">入力(3.1)</param>
        ''' <param name="dest">出力(3.0)</param>
        ''' <returns>出力(3.0)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV65.Device.Address.CAbbr _
                                        , ByRef dest As DataObjectV30.Device.Address.CAbbr _
                                        ) As DataObjectV30.Device.Address.CAbbr
            ' The V31 step receives Nothing as destination, and the caller's ByRef dest goes only
            ' to the V31toV30 step.
            Dim dest31 As DataObjectV31.Device.Address.CAbbr
            'GroupAbbr
            dest31 = V65toV31.Address.CAbbr.ConvertItem(source, Nothing)
            Return V31toV30.Address.CAbbr.ConvertItem(dest31, dest)
        End Function

#Region "コレクション変換処理"

        '//--------------------------------------------------------------------------------
        ' 機能概要　コンバート(Convertメソッド)
        '     基本データコレクションのコンバートクラス
        '
        ' 機能詳細　
        '//--------------------------------------------------------------------------------
        Public Shared Function Convert( _
            ByVal sourceList As DataObjectV65.Device.Address.CAbbrCollection _
        ) As DataObjectV30.Device.Address.CAbbrCollection

            ' A new V30 collection is filled in source order, so an empty source list gives an
            ' empty collection.
            Dim destList As New DataObjectV30.Device.Address.CAbbrCollection
            For Each source As DataObjectV65.Device.Address.CAbbr In sourceList
                ' The element type selects the single-item Convert overload, so this is not a
                ' recursive call on the collection.
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

#End Region


        '//--------------------------------------------------------------------------------
        ' 機能概要　コンバート(Convertメソッド)
        '     基本データのコンバートクラス
        '
        ' 機能詳細　
        '//--------------------------------------------------------------------------------
        Public Shared Function Convert( _
            ByVal source As DataObjectV65.Device.Address.CAbbr _
        ) As DataObjectV30.Device.Address.CAbbr

            Dim destV30 As New DataObjectV30.Device.Address.CAbbr

            ' Defaults are set before the transfer so that any property the reflection copy does
            ' not fill keeps its default value.
            destV30.SetDefault(True)
            ' This Object variable refers to the same instance as destV30, and it is what the
            ' reflection transfer receives.
            Dim dest As Object = destV30
            CTransferByReflection.Transfer(source, dest)

            ' EditFlag is assigned after the transfer, so the value mapped by GetEditFlag replaces
            ' whatever the reflection copy put there.
            destV30.EditFlag = V65toV30.Common.CCommon.GetEditFlag(source.EditFlag)

            Return destV30
        End Function


    End Class

End Namespace
