' Converts address abbreviation entries and their collections from DataObjectV23 to DataObjectV40.
' Each method chains the V23toV30 converter and then the V30toV40 converter. The V30 result of the
' first hop is the only input to the second, and nothing is kept between calls.
Namespace V23toV40.Address

    '5.11
    '* Class for Convert
    ' * [4.0.0.0]  '13/07/09
    Public Class CAbbr

        '4.0.0
#Region "Create "

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection

            ' The inner V23toV30 call runs first, so a failure there stops the conversion before
            ' any V40 collection is built.
            Dim objAbbrCol_4_0 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection = V30toV40.Address.CAbbr.CreateCollection(V23toV30.Address.CAbbr.CreateCollection(sourceList))

            Return objAbbrCol_4_0

        End Function

#End Region

#Region "MoveCollection "

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Dim intCounter As Integer

            Dim abbr3_0 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = V23toV30.Address.CAbbr.CreateCollection(sourceList)
            ' Only this second hop sees destList and intStartIndex, and its count is returned as
            ' is.
            intCounter = V30toV40.Address.CAbbr.MoveCollection(abbr3_0, destList, intStartIndex)

            Return intCounter


        End Function

#End Region

#Region "ConvertItem "

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr

            ' abb2 is a second reference to source, not a copy.
            Dim abb2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = source

            Dim abbr3_0 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            ' Passing Nothing keeps the intermediate V30 item apart from the caller's dest, which
            ' only the V40 step receives.
            abbr3_0 = V23toV30.Address.CAbbr.ConvertItem(abb2, Nothing)

            Return V30toV40.Address.CAbbr.ConvertItem(abbr3_0, dest)

        End Function

#End Region
    End Class  ' End Class Abbr
End Namespace
