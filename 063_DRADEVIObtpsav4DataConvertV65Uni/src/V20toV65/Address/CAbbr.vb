' Converts v2 address abbreviation entries and their collections to the V65 model through the
' V20toV23, V23toV30 and V30toV65 converters, in that order. CreateCollection returns a new V65
' collection. MoveCollection raises the source only to V30, lets the V30toV65 stage place items
' into destList from intStartIndex, and returns that stage's integer.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa

Namespace V20toV65.Address
	Public Class CAbbr

        Public Shared Function CreateCollection( _
				ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection _
			) As v4.DataObjectV65.Device.Address.CAbbrCollection
            Return V30toV65.Address.CAbbr.CreateCollection( _
                v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                 v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
        End Function

        Public Shared Function MoveCollection( _
                ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection, _
                ByRef destList As v4.DataObjectV65.Device.Address.CAbbrCollection, _
                ByVal intStartIndex As Integer _
            ) As Integer

            Return V30toV65.Address.CAbbr.MoveCollection( _
                v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)), destList, _
                intStartIndex)
        End Function

        Public Shared Function ConvertItem( _
				ByVal source As v2.DataObject.Device.Address.CAbbr, _
				ByRef dest As v4.DataObjectV65.Device.Address.CAbbr _
			) As v4.DataObjectV65.Device.Address.CAbbr
            ' Both inner stages get Nothing as their destination; only the final V30toV65 stage
            ' receives the caller's dest.
            Return V30toV65.Address.CAbbr.ConvertItem( _
                v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
                  v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
