' Converts CAbbr address records from V34 to V30 along two paths. CreateCollection, MoveCollection
' and ConvertItem chain the V34-to-V31 and V31-to-V30 converters, with V31 as the intermediate
' model. The two Convert overloads bypass V31. The list overload calls the item overload once per
' entry, and the item overload fills defaults, copies members by reflection and maps the edit
' flag.
Namespace V34toV30.Address
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim listV31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection


            ' The source list becomes a V31 collection, which is then turned into the V30
            ' collection that is returned.
            listV31 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V34toV31.Address.CAbbr.CreateCollection(sourceList)
            destList = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(listV31)

            Return destList
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                             ByVal intStartIndex As Integer) As Integer
            Dim lngReturnValue As Integer
            Dim sourceListV31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection

            ' Only the conversion to V31 happens here. Placing entries into destList from
            ' intStartIndex, and computing the returned integer, are left to the V31-to-V30
            ' MoveCollection.
            sourceListV31 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V34toV31.Address.CAbbr.CreateCollection(sourceList)
            lngReturnValue = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(sourceListV31, destList, intStartIndex)

            Return lngReturnValue
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

            Dim sourceV34 As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr = source
            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            Dim destV31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr = Nothing

            ' destV31 starts as Nothing, so the V31 item is the one returned by the first stage.
            ' The caller's dest goes only to the second stage.
            destV31 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V34toV31.Address.CAbbr.ConvertItem(sourceV34, destV31)
            destV30 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(destV31, dest)

            Return destV30
        End Function

        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            ' A fresh collection is filled, so entries appear in source order. An empty source
            ' gives an empty collection, and a Nothing source fails at the For Each.
            Dim destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

            For Each source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

            ' Defaults are applied before the reflection copy so that they cannot overwrite copied
            ' values afterwards. Any member the copy does not set keeps its default.
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))

            ' This is set after the transfer, so the converted flag replaces whatever the
            ' reflection copy put into EditFlag. The V34 value is mapped by the shared GetEditFlag
            ' helper rather than copied as is.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V34toV30.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
