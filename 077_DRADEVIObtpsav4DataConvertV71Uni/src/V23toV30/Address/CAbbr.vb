' Converts V23 abbreviation data to V30 by forwarding each call, with the same arguments, directly
' to the v3 V23toV30 converter. No further stages are chained and no state is kept.
Namespace V23toV30.Address

    ''' <summary>
    ''' CAbbr の概要の説明です
    ''' </summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection

            Return v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' The returned Integer and any change to destList come from the v3 converter;
            ' intStartIndex is passed through unchanged.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr

            Return v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)

        End Function

    End Class

End Namespace
