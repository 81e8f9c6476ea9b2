' Converts 5.2 abbreviation entries and collections down to 2.3, not 2.0, in two steps. The first
' step uses this library's 5.2 to 3.0 converter, and the second uses the 3.0 to 2.3 converter from
' the separate v3 conversion namespace.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address

Namespace v52toV23.Address
    Public Class CAbbr


#Region "From Unity to Unity Version"

#Region "Convert To v2.3 CAbbrCollection"
        Public Overloads Shared Function CreateCollection(ByVal sourceList As CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
            Dim dtoV30 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV30.Address.CAbbr.CreateCollection(sourceList)
            Dim dtoV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(dtoV30)
            Return dtoV23

        End Function
#End Region

#Region "Convert To v2.3 CAbbrCollection"
        ''' <summary>
        ''' The whole source is converted to a 3.0 collection first. The 3.0 to 2.3 MoveCollection
        ''' then writes into destList from intStartIndex, and its integer result is returned
        ''' unchanged.
        ''' </summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim dtoV30 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV30.Address.CAbbr.CreateCollection(sourceList)
            Dim intMove As Integer = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(dtoV30, destList, intStartIndex)
            Return intMove
        End Function
#End Region

#Region "Convert To Unity 2.3 CAbbr"
        ''' <summary>
        ''' The caller's ByRef dest is handed to the 3.0 to 2.3 step, while the 3.0 step gets
        ''' Nothing as its target.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
            Dim patternV52 = source
            Dim dtoV30 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV30.Address.CAbbr.ConvertItem(patternV52, Nothing)
            Dim dtoV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(dtoV30, dest)
            Return dtoV23
        End Function
#End Region

#End Region

    End Class


End Namespace
