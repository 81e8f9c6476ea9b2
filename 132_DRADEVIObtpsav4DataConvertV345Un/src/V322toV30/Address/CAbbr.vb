' Converts V322 abbreviated address entries to V30 by two routes. CreateCollection, MoveCollection
' and ConvertItem go through a V40 intermediate. Both Convert overloads copy directly by
' reflection and then remap the edit flag, and the list overload calls the single-item one for
' each entry.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device

Namespace V322toV30.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV322.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection
            Return DataConvertV345.UnityToUnity.V40toV30.Address.CAbbr.CreateCollection( _
                       DataConvertV345.UnityToUnity.V322toV40.Address.CAbbr.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV322.Device.Address.CAbbrCollection, ByRef destList As DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The full V40 collection is built from sourceList before the V40-to-V30 mover writes
            ' into destList at intStartIndex. Its integer result is returned unchanged.
            Return DataConvertV345.UnityToUnity.V40toV30.Address.CAbbr.MoveCollection( _
                       DataConvertV345.UnityToUnity.V322toV40.Address.CAbbr.CreateCollection(sourceList), _
                       destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.Address.CAbbr, ByRef dest As DataObjectV30.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
            Return DataConvertV345.UnityToUnity.V40toV30.Address.CAbbr.ConvertItem( _
                       DataConvertV345.UnityToUnity.V322toV40.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function Convert(ByVal sourceList As DataObjectV322.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV30.Device.Address.CAbbrCollection
            Dim sourceItem As DataObjectV322.Device.Address.CAbbr

            ' Yields one V30 entry per source entry, in source order. An empty list gives an empty
            ' collection, and a Nothing list throws when the For Each starts.
            For Each sourceItem In sourceList
                destList.Add(Convert(sourceItem))
            Next

            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV322.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
            Dim destObject As Object
            Dim dest As DataObjectV30.Device.Address.CAbbr

            ' Starting from a V30 entry with defaults applied means that members the reflection
            ' copy does not set keep those defaults.
            dest = New DataObjectV30.Device.Address.CAbbr
            dest.SetDefault(True)
            destObject = dest
            Call CTransferByReflection.Transfer(source, destObject)

            ' Set after the reflection copy so the flag goes through CCommon.GetEditFlag instead
            ' of keeping whatever value the copy assigned.
            dest.EditFlag = V322toV30.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
