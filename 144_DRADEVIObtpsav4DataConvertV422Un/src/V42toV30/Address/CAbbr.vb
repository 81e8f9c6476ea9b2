' Forms the other part of the V42toV30 Address.CAbbr class. CreateCollection and ConvertItem
' forward to DataConvertV42.UnityToUnity.V42toV30.Address.CAbbr, while MoveCollection walks the
' source list itself and appends each ConvertItem result to a V30 collection supplied by the
' caller.
Imports DataObjectV42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V42toV30.Address
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection
            Dim _Collection As DataObjectV30.Device.Address.CAbbrCollection = Nothing

            _Collection = DataConvertV42.UnityToUnity.V42toV30.Address.CAbbr.CreateCollection(sourceList)

            Return _Collection
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection, ByRef destList As DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim _intLength As Integer = -1

            If (sourceList Is Nothing) Then Return _intLength

            ' Count is captured before the index checks, so a bad start still returns it. With 4
            ' items, a start of -1 or 4 returns 4 with nothing appended, and a start of 1 appends
            ' items 1 to 3 and also returns 4.
            _intLength = sourceList.Count
            If (intStartIndex < 0) Then Return _intLength
            If (_intLength <= intStartIndex) Then Return _intLength

            For _i As Integer = intStartIndex To _intLength - 1
                ' destList must already exist, since it is not checked. The literal Nothing is
                ' passed to ConvertItem's ByRef dest through a temporary, so no caller variable is
                ' touched.
                destList.Add(ConvertItem(sourceList(_i), Nothing))
            Next

            Return _intLength
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.Address.CAbbr, ByRef dest As DataObjectV30.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
            Return DataConvertV42.UnityToUnity.V42toV30.Address.CAbbr.ConvertItem(source, dest)
        End Function

    End Class
End Namespace
