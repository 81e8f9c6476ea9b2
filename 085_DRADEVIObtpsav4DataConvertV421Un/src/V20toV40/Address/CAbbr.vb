Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V20toV40.Address

    ''' <summary>
    ''' Converts abbreviations by chaining the step converters 2.0 to 2.3, 2.3 to 3.0, then 3.0 to
    ''' 4.0. Each step accepts only the type made by the step before, so the order cannot change.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Create collection from existing v2 abbr collection
        ''' </summary>
        ''' <param name="sourceList">List of abbreviation in version 2</param>
        ''' <returns>List of abbreviation in version current</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObject.Device.Address.CAbbrCollection) As DataObjectV40.Device.Address.CAbbrCollection
            ' The innermost call runs first: the 2.0 list goes to 2.3, then to 3.0, then to 4.0.
            CreateCollection = UnityToUnity.V30toV40.Address.CAbbr.CreateCollection(UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' Move items into another collection
        ''' </summary>
        ''' <param name="sourceList">Source collection. Possible null.</param>
        ''' <param name="destList">Destination collection. Possible null</param>
        ''' <param name="intStartIndex">Start index of souce collection</param>
        ''' <returns>End index of move. >= 0</returns>
        ''' <remarks>Method support only new item</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObject.Device.Address.CAbbrCollection, ByRef destList As DataObjectV40.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim objV30 As DataObjectV30.Device.Address.CAbbrCollection

            ' The first two steps build a 3.0 collection from sourceList. Only the last step
            ' touches destList.
            objV30 = UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                        DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))

            ' intStartIndex is applied to the 3.0 collection built above, not to sourceList
            ' itself.
            MoveCollection = UnityToUnity.V30toV40.Address.CAbbr.MoveCollection( _
                        objV30, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Convert old version to version current
        ''' </summary>
        ''' <param name="source">Source object. Possible null</param>
        ''' <param name="dest">Destination object if new item. Possible null</param>
        ''' <returns>dest object in version current</returns>
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.Address.CAbbr, ByRef dest As DataObjectV40.Device.Address.CAbbr) As DataObjectV40.Device.Address.CAbbr
            Dim objV30 As DataObjectV30.Device.Address.CAbbr

            ' Intermediate steps get Nothing as destination, so the caller's dest is not touched
            ' until the last step.
            objV30 = UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
                        DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing)

            ' Only this 3.0 to 4.0 step receives the caller's ByRef dest.
            ConvertItem = UnityToUnity.V30toV40.Address.CAbbr.ConvertItem(objV30, dest)
        End Function

    End Class

End Namespace
