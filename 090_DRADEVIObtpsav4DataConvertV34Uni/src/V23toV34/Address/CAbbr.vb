' Converts abbreviated address entries from V23 to V34 by passing them through the V30 format. The
' V23-to-V30 converter runs first and its output feeds the V30-to-V34 converter. A collection can
' be created as a new one, or handed with an existing destList and intStartIndex to the V30-to-V34
' move step. Single entries are converted with the caller's dest.
Imports DRADEVIO.bt.psa.v2

Namespace V23toV34.Address

    Public Class CAbbr
        Public Shared Function CreateCollection( _
        ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection _
        ) As DataObjectV34.Device.Address.CAbbrCollection

            Return DataConvertV34.UnityToUnity.V30toV34.Address.CAbbr.CreateCollection( _
                    DataConvertV34.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))

        End Function

        Public Shared Function MoveCollection( _
        ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection, _
        ByRef destList As DataObjectV34.Device.Address.CAbbrCollection, _
        ByVal intStartIndex As Integer) _
        As Integer

            Dim objV30 As v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim objRet As Integer

            objV30 = DataConvertV34.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
            ' The V30-to-V34 MoveCollection result is returned unchanged, and this method gives
            ' the number no further meaning.
            objRet = DataConvertV34.UnityToUnity.V30toV34.Address.CAbbr.MoveCollection(objV30, destList, intStartIndex)

            Return objRet

        End Function

        Public Shared Function ConvertItem( _
        ByVal source As DataObjectV23.Device.Address.CAbbr, _
        ByRef dest As DataObjectV34.Device.Address.CAbbr _
        ) As DataObjectV34.Device.Address.CAbbr

            Dim objV30 As v3.DataObjectV30.Device.Address.CAbbr
            ' The V30 stage gets Nothing as its destination, so dest reaches only the V30-to-V34
            ' step.
            objV30 = DataConvertV34.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing)

            Return DataConvertV34.UnityToUnity.V30toV34.Address.CAbbr.ConvertItem(objV30, dest)

        End Function

    End Class
End Namespace
