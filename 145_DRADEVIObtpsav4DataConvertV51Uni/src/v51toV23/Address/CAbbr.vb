' Converts V51 address abbreviation entries, singly or as collections, down to V23 in two stages:
' V51 to V30, then V30 to V23. Unlike the V20 converters, the second stage comes from the
' v3.DataConvertV30 library rather than v4.DataConvertV51.
Namespace v51toV23.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV51.Device.Address.CAbbrCollection) As v2.DataObjectV23.Device.Address.CAbbrCollection
            ' to V30
            Dim objV30 As v3.DataObjectV30.Device.Address.CAbbrCollection = v4.DataConvertV51.UnityToUnity.v51toV30.Address.CAbbr.CreateCollection(sourceList)

            ' to V23
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(objV30)
        End Function

        ''' <summary>
        ''' The whole source list is converted to V30 first. destList and intStartIndex are used
        ''' only by the V30-to-V23 MoveCollection, whose integer result is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV51.Device.Address.CAbbrCollection, ByRef destList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' to V30
            Dim objV30 As v3.DataObjectV30.Device.Address.CAbbrCollection = v4.DataConvertV51.UnityToUnity.v51toV30.Address.CAbbr.CreateCollection(sourceList)

            ' to V23
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(objV30, destList, intStartIndex)

        End Function
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV51.Device.Address.CAbbr, ByRef dest As v2.DataObjectV23.Device.Address.CAbbr) As v2.DataObjectV23.Device.Address.CAbbr
            ' to V30
            Dim objV30 As v3.DataObjectV30.Device.Address.CAbbr = Nothing
            ' The V30 intermediate always starts as Nothing, and only the V23 stage receives the
            ' caller's dest.
            objV30 = v4.DataConvertV51.UnityToUnity.v51toV30.Address.CAbbr.ConvertItem(source, objV30)


            ' to V23
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(objV30, dest)
        End Function

    End Class

End Namespace
