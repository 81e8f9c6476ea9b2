' Each V32 address call passes through the V32-to-V30 converter and then the V30-to-V23 converter,
' and the result goes to the V23-to-V20 converter. The class keeps no state and adds no logic of
' its own.
Namespace V32toV20.Address
    ''' <summary>
    ''' Converts V32 address entries to V20 in three steps, V32 to V30, V30 to V23 and V23 to V20, so
    ''' each step's rule for dropping entries applies.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' The V30 and V23 collections exist only as inputs to the next step. The V20 collection
        ''' returned is whatever the last step builds.
        ''' </summary>
        Shared Function CreateCollection(ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection) As v2.DataObject.Device.Address.CAbbrCollection
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(UnityToUnity.V32toV30.Address.CAbbr.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' Only the last step sees destList and intStartIndex, and the count it returns is passed
        ''' back unchanged.
        ''' </summary>
        Shared Function MoveCollection(ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection, _
                                ByRef destList As v2.DataObject.Device.Address.CAbbrCollection, _
                                ByVal intStartIndex As Integer) As Integer
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(UnityToUnity.V32toV30.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        Shared Function ConvertItem(ByVal source As DataObjectV32.Device.Address.CAbbr, ByRef dest As v2.DataObject.Device.Address.CAbbr) As v2.DataObject.Device.Address.CAbbr
            ' The two inner steps get Nothing as their destination, so dest is touched only by the
            ' V23-to-V20 step.
            Dim tempSource As v2.DataObjectV23.Device.Address.CAbbr = UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(UnityToUnity.V32toV30.Address.CAbbr.ConvertItem(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(tempSource, dest)
        End Function

    End Class
End Namespace
