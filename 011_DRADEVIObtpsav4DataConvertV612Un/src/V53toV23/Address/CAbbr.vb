' Converts V53 address abbreviation entries and collections to V23 in two hops. The first goes
' through the V53-to-V30 converter and the second through the V30-to-V23 converter in the
' DataConvertV30 namespace.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V53toV23.Address
    Public Class CAbbr

        ''' <summary>
        ''' Khoi tao CAbbrCollection
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV23.Device.Address.CAbbrCollection
            ' The V30 collection is an intermediate created here and passed straight on to build
            ' the V23 collection.
            Dim list30 As DataObjectV30.Device.Address.CAbbrCollection = DataConvertV612.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)
            Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(list30)
        End Function

        ''' <summary>
        ''' chuyen du lieu tu CAbbrCollection nay sang CAbbrCollection khac
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source is first built as a new V30 collection. destList and intStartIndex
            ' matter only in the V30-to-V23 move, whose Integer result is returned.
            Dim list30 As DataObjectV30.Device.Address.CAbbrCollection = DataConvertV612.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)
            Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(list30, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' chuyen du lieu tu 1 Abbr nay sang 1 Abbr khac
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, ByRef dest As DataObjectV23.Device.Address.CAbbr) As DataObjectV23.Device.Address.CAbbr
            ' The V30 step gets Nothing as its destination. Unlike CWeeklyTimer, this method does
            ' not create dest when it is Nothing, so handling that case is left to the V30-to-V23
            ' step.
            Dim s As DataObjectV53.Device.Address.CAbbr = source
            Dim v30 As DataObjectV30.Device.Address.CAbbr = DataConvertV612.UnityToUnity.V53toV30.Address.CAbbr.ConvertItem(s, Nothing)
            Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(v30, dest)
        End Function

    End Class
End Namespace
