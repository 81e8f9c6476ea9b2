' Converts V401 CAbbr data to V30 along two separate routes. CreateCollection, MoveCollection and
' ConvertItem chain the V401→V31 converter with the V31→V30 converter, using a V31 object as the
' intermediate. The two Convert overloads instead go straight from V401 to V30. The collection
' overload calls the item overload once per entry, and the item overload fills a fresh V30 object
' by reflection and then remaps its edit flag.
Option Strict On

Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Namespace V401toV30.Address
    ''' <summary>
    ''' <para>データ変換クラス[Address.CAbbr]</para>
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Does nothing; every member is Shared.
        ''' </summary>
        Public Sub New()
            'インスタンス不要
        End Sub

        ''' <summary>
        ''' <para>データオブジェクト[Address.CAbbr]のコレクションクラスを生成します。</para>
        ''' </summary>
        ''' <param name="sourceList">変換元データオブジェクト</param>
        ''' <returns>生成コレクションクラス</returns>
        ''' <remarks>
        ''' <para>変換元、変換先ともに同じコレクションクラスを生成するだけ。</para>
        ''' <para>戻り値のコレクションクラスに移送は含まない。</para>
        ''' </remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObject.CAbbrCollection) As _
            v3.DataObjectV30.Device.Address.CAbbrCollection

            ' V40c→V31c
            Dim oldObj As v3.DataObjectV31.Device.Address.CAbbrCollection
            ' Step one turns the V401 collection into a V31 collection; this function adds nothing
            ' to it.
            oldObj = UnityToUnity.V401toV31.Address.CAbbr.CreateCollection(sourceList)
            ' V31c→V30c
            Dim rtnDest As v3.DataObjectV30.Device.Address.CAbbrCollection
            rtnDest = UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(oldObj)

            Return rtnDest

        End Function

        ''' <summary>
        ''' <para>データオブジェクト[Address.CAbbr]を変換します。(コレクション単位)</para>
        ''' </summary>
        ''' <param name="sourceList">変換元データオブジェクト(Of[Address.CAbbr])</param>
        ''' <param name="destList">変換済みデータオブジェクト(Of[Address.CAbbr])</param>
        ''' <param name="intStartIndex">移送コレクション開始インデックス</param>
        ''' <returns>移送件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObject.CAbbrCollection, _
                                              ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' V40c→V31c
            Dim oldObj As v3.DataObjectV31.Device.Address.CAbbrCollection
            ' The V31 intermediate here also comes from CreateCollection, the same call that
            ' CreateCollection above makes.
            oldObj = UnityToUnity.V401toV31.Address.CAbbr.CreateCollection(sourceList)
            ' V31c→V30c
            Dim intRtn As Integer
            ' destList (ByRef) and intStartIndex are handled only by the V31→V30 stage, whose
            ' count is returned unchanged.
            intRtn = UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(oldObj, destList, intStartIndex)

            Return intRtn

        End Function

        ''' <summary>
        ''' <para>データオブジェクト[Address.CAbbr]を変換します。</para>
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <param name="dest">変換済みデータオブジェクト</param>
        ''' <returns>変換済みデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObject.CAbbr, _
                                           ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As _
                                        v3.DataObjectV30.Device.Address.CAbbr

            '' V40c→V31c
            Dim oldObj As v3.DataObjectV31.Device.Address.CAbbr
            ' Passing Nothing as the V31 target lets the first stage supply the intermediate.
            oldObj = UnityToUnity.V401toV31.Address.CAbbr.ConvertItem(source, Nothing)

            '' V31c→V30c
            Dim rtnDest As v3.DataObjectV30.Device.Address.CAbbr
            ' dest is ByRef and goes to the second stage; the returned object is that stage's
            ' result.
            rtnDest = UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(oldObj, dest)

            Return rtnDest

        End Function
        ''' <summary>
        ''' <para>データオブジェクト[Address.CAbbr]の汎用コレクション移送を実行します。</para>
        ''' </summary>
        ''' <param name="sourceList">変換元データオブジェクト(Of[Address.CAbbr])</param>
        ''' <returns>Of[Address.CAbbr]</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObject.CAbbrCollection) As _
            v3.DataObjectV30.Device.Address.CAbbrCollection

            ' 返品オブジェクト生成
            Dim rtnDest As New v3.DataObjectV30.Device.Address.CAbbrCollection
            ' データ移送
            Dim sourceData As DataObject.CAbbr
            ' Entries are converted in source order and appended, so entry i of the result comes
            ' from entry i of the source. An empty source gives an empty collection, and a Nothing
            ' source makes For Each throw NullReferenceException.
            For Each sourceData In sourceList
                ' Calls the single-item Convert overload, so each entry becomes a new V30 object
                ' that never passes through V31.
                rtnDest.Add(Convert(sourceData))
            Next
            Return rtnDest

        End Function
        ''' <summary>
        ''' <para>データオブジェクト[Address.CAbbr]を変換します。</para>
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <returns>変換済みデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObject.CAbbr) As _
            v3.DataObjectV30.Device.Address.CAbbr

            ' 返品オブジェクト生成
            Dim rtnDest As New v3.DataObjectV30.Device.Address.CAbbr
            ' データ移送
            rtnDest.SetDefault(True)
            ' Runs after SetDefault(True), so values the transfer copies from source override the
            ' defaults, and any field the transfer leaves alone keeps its default.
            CTransferByReflection.Transfer(source, CType(rtnDest, Object))
            ' Must follow the transfer: EditFlag is set from the GetEditFlag mapping of
            ' source.EditFlag, replacing whatever value the reflection copy put there.
            rtnDest.EditFlag = _
                UnityToUnity.V401toV30.Common.CCommon.GetEditFlag(source.EditFlag)

            Return rtnDest

        End Function

    End Class

End Namespace
