' Converts abbreviation entries from the V50 model down to V20 by chaining existing converters
' through V30 and V23, without mapping any fields here. Each method runs the V50→V30 and V30→V23
' steps into fresh intermediate objects. Only the last step, V23→V20, receives the caller's
' target, and its result is returned unchanged.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address

Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV23
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV30

Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Namespace V50toV20.Address
''' <summary>
''' 略称；V5→V2
''' </summary>
Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection _
                                            ) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection

        ' The whole source list is converted at each stage, so two intermediate collections are
        ' built before the final step creates the returned V20 list.
        Dim oV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = V30toV23.Address.CAbbr.CreateCollection(V50toV30.Address.CAbbr.CreateCollection(sourceList))
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(oV23)

    End Function

    Public Shared Function MoveCollection( _
                                         ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection, _
                                         ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                         ByVal intStartIndex As Integer) As Integer

        Dim oV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = V30toV23.Address.CAbbr.CreateCollection(V50toV30.Address.CAbbr.CreateCollection(sourceList))
        ' Only this final step touches destList. Which entries are overwritten, what intStartIndex
        ' means and the returned count are all decided by the V23→V20 MoveCollection and passed
        ' back unchanged.
        Dim ret As Integer = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(oV23, destList, intStartIndex)

        Return ret

    End Function

    Public Shared Function ConvertItem( _
                                       ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr, _
                                       ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr

        ' The intermediate steps get Nothing as their target, so they allocate new V30 and V23
        ' objects. Because the caller's dest goes ByRef only to the V23→V20 step, a replacement
        ' made there reaches the caller.
        Dim destAbbr As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = V50toV30.Address.CAbbr.ConvertItem(source, Nothing)
        Dim oV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = V30toV23.Address.CAbbr.ConvertItem(destAbbr, Nothing)
        Dim ret As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(oV23, dest)
        Return ret

    End Function

End Class
End Namespace
