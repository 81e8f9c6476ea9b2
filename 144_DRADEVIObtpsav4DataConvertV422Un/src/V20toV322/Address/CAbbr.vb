Option Strict On 
Option Explicit On 

Imports ObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address
Imports ObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports v2_23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address


Namespace V20toV322.Address
    ''' <summary>
    ''' Conversion Class
    ''' </summary>
    ''' <remarks>
    ''' This class is to convert the older version of class to the newer version of class.
    ''' </remarks>
    Public Class CAbbr

        ''' <summary>
        ''' Create Contact Collection
        ''' </summary>
        ''' <param name="sourceList">Source data</param>
        ''' <returns>New collection created from converted Contact</returns>
        Public Shared Function CreateCollection( _
                    ByVal sourceList As V2.DataObject.Device.Address.CAbbrCollection) As v4.DataObjectV322.Device.Address.CAbbrCollection

            ' The calls read from the innermost outward: V2.0 to V2.3, then V2.3 to V4.0, then
            ' V4.0 to V3.2.2. The route goes through V4.0 and back down, so there is no direct
            ' V2.3 to V3.2.2 step here. Each intermediate collection is newly created and is not
            ' kept.
            Return V4.DataConvertV422.UnityToUnity.V40toV322.Address.CAbbr.CreateCollection((V4.DataConvertV422.UnityToUnity.V23toV40.Address.CAbbr.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))))

        End Function

        ''' <summary>
        ''' Move ContactCollection
        ''' </summary>
        ''' <param name="sourceList">Source data</param>
        ''' <param name="destList">Destination data</param>
        ''' <param name="intStartIndex">Start index</param>
        ''' <returns>Next index</returns>
        Public Shared Function MoveCollection( _
                    ByVal sourceList As V2.DataObject.Device.Address.CAbbrCollection, _
                    ByRef destList As ObjectV322.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' The source is converted to a new V4.0 collection first, and only that collection is
            ' moved into destList from intStartIndex. The returned next index comes from the
            ' V40toV322 step.
            Return V4.DataConvertV422.UnityToUnity.V40toV322.Address.CAbbr.MoveCollection(V4.DataConvertV422.UnityToUnity.V23toV40.Address.CAbbr.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Convert Contact
        ''' </summary>
        ''' <param name="source">Source data</param>
        ''' <param name="dest">Destination data</param>
        ''' <returns>Converted Contact</returns>
        Public Shared Function ConvertItem( _
                    ByVal source As V2.DataObject.Device.Address.CAbbr, _
                    ByRef dest As ObjectV322.CAbbr) As ObjectV322.CAbbr

            ' Both intermediate steps receive Nothing as destination, so only the caller's dest
            ' reaches the last step. Because dest is ByRef, that step may replace it.
            Return V4.DataConvertV422.UnityToUnity.V40toV322.Address.CAbbr.ConvertItem(V4.DataConvertV422.UnityToUnity.V23toV40.Address.CAbbr.ConvertItem(V2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)

        End Function
    End Class
End Namespace
