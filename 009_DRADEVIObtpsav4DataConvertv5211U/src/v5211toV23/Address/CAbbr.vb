Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address

Namespace v5211toV23.Address
''' <summary>
''' Converts abbreviation entries from V5211 to V23 in two steps: first to V30, then from V30 to
''' V23. Each step reuses the existing converter for that version.
''' </summary>
Public Class CAbbr
    ''' <summary>
    ''' Convert from the unity's CAbbrCollection DataObjectV5211 structure to CAbbrCollection DataObjectV2 structure
    ''' </summary>
    ''' <param name="sourceList">The unity's CAbbrCollection need to be convert</param>
    ''' <returns>The CAbbrCollection DataObjectV2 structure</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        objV30 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV30.Address.CAbbr.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(objV30)
    End Function

    ''' <summary>
    ''' Convert from the unity's CAbbrCollection DataObjectV5211 structure to CAbbrCollection DataObjectV2 structure
    ''' </summary>
    ''' <param name="sourceList">The unity's CAbbrCollection need to be convert</param>
    ''' <returns>The CAbbrCollection DataObjectV2 structure</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        ' The complete source is turned into a new V30 collection first. Only the V30-to-V23 step
        ' writes into destList, starting at intStartIndex, and its return value is passed back
        ' unchanged.
        objV30 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV30.Address.CAbbr.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(objV30, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
        Dim objV31 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
        ' Nothing as the V30 target makes the first step build a fresh intermediate object. Only
        ' the caller's dest reaches the V23 step.
        objV31 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV30.Address.CAbbr.ConvertItem(source, Nothing)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(objV31, dest)
    End Function
End Class
End Namespace
