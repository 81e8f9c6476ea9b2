' Converts V74 abbreviation entries and collections to V20 by passing them through three
' converters in turn: V74 to V30, V30 to V23, then the shared V23-to-V20 converter. Each method
' only nests these calls, so the innermost conversion runs first. Any change to an intermediate
' format reaches these results only through those stages.
Imports V20Device = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V74Device = DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V74toV20.Address
    Public Class CAbbr

        ''' <summary>
        ''' V74 to V20 No.900, No.901 AbbrListInfo
        ''' </summary>
        ''' <param name="sourceList">V74AbbrInfoList</param>
        ''' <returns>V20AbbrInfoList</returns>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As V74Device.Address.CAbbrCollection) As V20Device.Address.CAbbrCollection

            Return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(V30toV23.Address.CAbbr.CreateCollection(V74toV30.Address.CAbbr.CreateCollection(sourceList)))

        End Function

        ''' <summary>
        ''' V74 to V20 No.900, No.901 AbbrMoveItem
        ''' </summary>
        ''' <param name="sourceList">V74AbbrInfoList</param>
        ''' <param name="destList">V20AbbrInfoList</param>
        ''' <param name="intStartIndex">Integer</param>
        ''' <returns>Integer</returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As V74Device.Address.CAbbrCollection, ByRef destList As V20Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' The whole source first becomes a new V23 collection. Only the last stage writes into
            ' destList, starting at intStartIndex, and its Integer result is returned unchanged.
            Return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(V30toV23.Address.CAbbr.CreateCollection(V74toV30.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)

        End Function


        ''' <summary>
        ''' V74 to V20 No.900, No.901 AbbrConvertItem
        ''' </summary>
        ''' <param name="source">V74AbbrInfo</param>
        ''' <param name="dest">V20AbbrInfo</param>
        ''' <returns></returns>
        Public Overloads Shared Function ConvertItem(ByVal source As V74Device.Address.CAbbr, ByRef dest As V20Device.Address.CAbbr) As V20Device.Address.CAbbr

            ' The intermediate stages receive Nothing as their destination, so the caller's dest
            ' reaches only the final V20 stage.
            Return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(V30toV23.Address.CAbbr.ConvertItem(V74toV30.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)


        End Function

    End Class

End Namespace
