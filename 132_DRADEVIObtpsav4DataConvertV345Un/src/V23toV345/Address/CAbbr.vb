' Converts abbreviated-address entries from V23 to V345 in two steps. Each method first converts
' to the V30 types with V23toV30.Address.CAbbr, then hands the result to V30toV345.Address.CAbbr.
' The class keeps no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV345.Unity.Address

Namespace V23toV345.Address

    Public Class CAbbr

        ''' <summary>
        ''' これは単なるラッパー関数です。変換関数の実体はV30toV345.Addressへあります
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection
            Dim V345 As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection
            Dim V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            ' The V23 list is fully converted to V30 before the V345 step starts, so a failure
            ' here leaves nothing partly built in V345.
            V30 = V23toV30.Address.CAbbr.CreateCollection(sourceList)
            V345 = V30toV345.Address.CAbbr.CreateCollection(V30)

            Return (V345) 'CAbbrCollectionへセット
        End Function


        ''' <summary>
        ''' Converts the whole list to V30 first, then lets the V345 step fill the caller's destList
        ''' from intStartIndex. That step's Integer result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            V30 = V23toV30.Address.CAbbr.CreateCollection(sourceList)
            Return (V30toV345.Address.CAbbr.MoveCollection(V30, destList, intStartIndex))
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr
            Dim objSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = source
            Dim objDest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = Nothing

            ' objV30 starts as Nothing, and the first step's return value becomes the
            ' intermediate.
            objV30 = V23toV30.Address.CAbbr.ConvertItem(objSource, objV30)
            ' dest is ByRef, so an object the V345 step assigns to it reaches the caller's
            ' variable.
            objDest = V30toV345.Address.CAbbr.ConvertItem(objV30, dest)

            Return (objDest)
        End Function

    End Class


End Namespace
