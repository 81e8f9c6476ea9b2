' Exposes V23-to-V41 abbreviation conversions in this namespace by forwarding each call unchanged
' to the Address CAbbr converter under V4.DataConvertV41.UnityToUnity.V23toV41. No conversion work
' or state lives in this class.
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address

Namespace V23toV41.Address
    Public Class CAbbr

#Region "Conversion Abbreviation List"

        Public Shared Function CreateCollection(ByVal sourceList As V23.CAbbrCollection) As V41.CAbbrCollection
            Return V4.DataConvertV41.UnityToUnity.V23toV41.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' The destList argument is ByRef and forwarded as is, so any replacement the delegate
        ''' makes reaches the caller.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V23.CAbbrCollection, ByRef destList As V41.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return V4.DataConvertV41.UnityToUnity.V23toV41.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As V23.CAbbr, ByRef dest As V41.CAbbr) As V41.CAbbr
            Return V4.DataConvertV41.UnityToUnity.V23toV41.Address.CAbbr.ConvertItem(source, dest)
        End Function

#End Region

    End Class
End Namespace
