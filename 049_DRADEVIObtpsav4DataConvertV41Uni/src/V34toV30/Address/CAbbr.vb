' Converts v3.4 abbreviated destinations to v3.0 in two ways. CreateCollection, MoveCollection and
' ConvertItem chain the v3.4-to-v3.1 converter into the v3.1-to-v3.0 converter. The two Convert
' overloads skip v3.1 and instead copy by reflection onto a defaulted v3.0 object. The list
' Convert calls the item Convert once per entry.
Namespace V34toV30.Address
    Public Class CAbbr
        '（短縮宛先）

        Public Shared Function CreateCollection _
        (ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection _
        ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            'v3.1->v3.0ではProperty数については違いはないので、強制型変換可能
            'にしようかと思ったけどキャストした先の.net Ver2.0ではLINQが使えないので呪詛
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection _
                (DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V34toV31.Address.CAbbr.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' The whole sourceList is converted to v3.1 with CreateCollection first. Only then do
        ''' destList and intStartIndex reach the v3.1-to-v3.0 MoveCollection, whose integer result
        ''' is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection _
        (ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection _
        , ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection _
        , ByVal intStartIndex As Integer) As Integer
            'v3.1->v3.0ではProperty数については違いはないので、強制型変換可能
            'にしようかと思ったけどキャストした先の.net Ver2.0ではLINQが使えないので呪詛
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection _
            (DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V34toV31.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem _
        (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr, _
        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) _
        As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            ' The v3.1 stage gets Nothing as its destination, so the caller's dest is seen only by
            ' the v3.1-to-v3.0 stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem( _
        DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V34toV31.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function

        'v3.4->v3.0
        Public Shared Function Convert _
        (ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection _
        ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            ' A new collection is always built. Entries are added in source order, and an empty
            ' sourceList gives an empty result.
            Dim destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            For Each ItemInListV00 As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr In sourceList
                'v3.4->v3.0ではProperty数については違いはないので、強制型変換可能
                'にしようかと思ったけどキャストできないので呪詛
                destList.Add(Convert(ItemInListV00))
            Next
            Return destList
        End Function

        'v3.4->v3.0
        Public Shared Function Convert _
        (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr


            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            ' SetDefault runs before the copy, so any property the reflection transfer leaves
            ' untouched keeps the value SetDefault gave it.
            dest.SetDefault(True)
            ' dest and destDataobject start as the same instance. Since dest is what is returned,
            ' only changes made to that instance reach the caller.
            Dim destDataobject As Object = dest
            CTransferByReflection.Transfer(source, destDataobject)
            ' EditFlag is set after the transfer, so the value mapped by GetEditFlag replaces
            ' whatever the reflection copy wrote there.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V34toV30.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
