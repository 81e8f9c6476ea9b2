' Converts address abbreviation data from the V23 model to the V67 model in two stages. Each
' method turns its V23 input into a V30 object with the V23toV30 CAbbr converter, passes that to
' the V30toV67 CAbbr converter, and returns the result. CreateCollection builds a new collection,
' MoveCollection places items into an existing list from a start index, and ConvertItem handles
' one entry. Nothing is stored between calls.
Imports DRADEVIO.BIZHUB.PRODUCTDAHC.Plugin

Namespace V23toV67.Address
    Public Class CAbbr

#Region "M[U^VXg"
        Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection _
                                                ) As bt.psa.v4.DataObjectV67.Device.Address.CAbbrCollection
            Dim oAbbrCollection1 As bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim oAbbrCollection2 As bt.psa.v4.DataObjectV67.Device.Address.CAbbrCollection
            oAbbrCollection1 = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
            oAbbrCollection2 = bt.psa.v4.DataConvertV67.UnityToUnity.V30toV67.Address.CAbbr.CreateCollection(oAbbrCollection1)
            Return oAbbrCollection2
        End Function

        ''' <summary>
        ''' Returns the count from the V30toV67 MoveCollection unchanged. destList is ByRef and goes
        ''' straight to that stage. The start index is unknown to the V23toV30 step, which converts
        ''' the entire source list.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                               ByRef destList As bt.psa.v4.DataObjectV67.Device.Address.CAbbrCollection, _
                                               ByVal intStartIndex As Integer _
                                                ) As Integer
            Dim oAbbrCollection1 As bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim intLoopCnt As Integer
            'UOu
            oAbbrCollection1 = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
            intLoopCnt = bt.psa.v4.DataConvertV67.UnityToUnity.V30toV67.Address.CAbbr.MoveCollection(oAbbrCollection1, destList, intStartIndex)
            Return intLoopCnt
        End Function
#End Region

#Region "PVZbg"
        Public Overloads Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.Address.CAbbr, _
                                                     ByRef dest As bt.psa.v4.DataObjectV67.Device.Address.CAbbr _
                                                     ) As bt.psa.v4.DataObjectV67.Device.Address.CAbbr
            Dim oAbbr As bt.psa.v2.DataObjectV23.Device.Address.CAbbr = source
            ' Starts as Nothing and is given to the first stage as its destination. The V30
            ' abbreviation used next is that stage's return value.
            Dim oAbbr1 As bt.psa.v3.DataObjectV30.Device.Address.CAbbr = Nothing
            Dim oAbbr2 As bt.psa.v4.DataObjectV67.Device.Address.CAbbr
            oAbbr1 = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(oAbbr, oAbbr1)
            oAbbr2 = bt.psa.v4.DataConvertV67.UnityToUnity.V30toV67.Address.CAbbr.ConvertItem(oAbbr1, dest)
            Return oAbbr2
        End Function
#End Region

    End Class
End Namespace
