' Converts V23 abbreviation-address data to V401 in one step: each method forwards its arguments
' unchanged to the matching DataConvertV401 V23toV401 converter and returns its result.
Namespace V23toV401.Address
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v4.DataObjectV401.Device.Address.CAbbrCollection

            Return v4.DataConvertV401.UnityToUnity.V23toV401.Address.CAbbr.CreateCollection(sourceList)

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As v4.DataObjectV401.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' There is no V30 hop here, and the returned Integer is the delegate's own, not
            ' computed in this method.
            Return v4.DataConvertV401.UnityToUnity.V23toV401.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As v4.DataObjectV401.Device.Address.CAbbr) As v4.DataObjectV401.Device.Address.CAbbr

            Return v4.DataConvertV401.UnityToUnity.V23toV401.Address.CAbbr.ConvertItem(source, dest)

        End Function

    End Class
End Namespace
