' Converts abbreviated address entries from V52 to V30. CreateCollection, MoveCollection and
' ConvertItem pass through the V31 model, going V52 to V31 and then V31 to V30. The two Convert
' overloads copy directly instead. The collection overload calls the item overload once per entry,
' and the item overload fills a defaulted V30 object by reflection before mapping the edit flag.
Imports DRADEVIO.bt.psa.v3

Namespace v52toV30.Address
Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV52.Device.Address.CAbbrCollection) _
    As DataObjectV30.Device.Address.CAbbrCollection
        ' The V31 collection returned by the inner call is only an intermediate and is discarded
        ' after the outer conversion.
        Return DataConvertV52.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(
            DataConvertV52.UnityToUnity.v52toV31.Address.CAbbr.CreateCollection(sourceList))
    End Function

    Public Shared Function MoveCollection(
        ByVal sourceList As DataObjectV52.Device.Address.CAbbrCollection,
        ByRef destList As DataObjectV30.Device.Address.CAbbrCollection,
        ByVal intStartIndex As Integer) As Integer

        ' The whole source list is converted to V31 first, and items are moved into destList from
        ' intStartIndex only afterwards.
        Return DataConvertV52.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(
            DataConvertV52.UnityToUnity.v52toV31.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.Address.CAbbr,
    ByRef dest As DataObjectV30.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
        Return DataConvertV52.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(
            DataConvertV52.UnityToUnity.v52toV31.Address.CAbbr.ConvertItem(source, Nothing), dest)
    End Function
    ''' <summary>
    ''' ておくれすコレクション変換メソッド
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV52.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection

        ' The result keeps the order of sourceList, and an empty source gives an empty collection.
        ' sourceList must not be Nothing, because For Each over Nothing throws.
        Dim pDestCollectionList As New DataObjectV30.Device.Address.CAbbrCollection

        For Each pAddress As DataObjectV52.Device.Address.CAbbr In sourceList
            ' pAddress is typed as a V52 CAbbr, so overload resolution picks the item overload of
            ' Convert rather than recursing into this one.
            pDestCollectionList.Add(Convert(pAddress))
        Next

        ' Assigning to the function name sets the return value; execution then runs on to End
        ' Function.
        Convert = pDestCollectionList

    End Function

    ''' <summary>
    ''' ておくれす変換メソッド
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV52.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
        Dim pAddress As New DataObjectV30.Device.Address.CAbbr()
        ' SetDefault runs before the transfer, so any property the reflection copy leaves
        ' untouched keeps its default.
        pAddress.SetDefault(True)
        ' The object is handed to Transfer through an Object-typed variable. pAddress still refers
        ' to the object created above, and that object is what gets returned.
        Dim pTarget As Object = pAddress
        CTransferByReflection.Transfer(source, pTarget)
        ' EditFlag is set after the transfer, so the value mapped by GetEditFlag replaces whatever
        ' reflection copied into it.
        pAddress.EditFlag = DataConvertV52.UnityToUnity.v52toV30.Common.CCommon.GetEditFlag(source.EditFlag)
        Return pAddress
    End Function
End Class
End Namespace
