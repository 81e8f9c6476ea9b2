' Converts V42 address abbreviation entries to the V23 model. Single-item and whole-collection
' conversion are forwarded to DataConvertV42.UnityToUnity.V42toV23.Address.CAbbr. MoveCollection
' instead walks the source itself and appends each item, converted through ConvertItem, to a
' destination collection the caller already owns.
Imports DataObjectV42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V42toV23.Address
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection) As DataObjectV23.Device.Address.CAbbrCollection
            Dim _Collection As DataObjectV23.Device.Address.CAbbrCollection = Nothing

            _Collection = DataConvertV42.UnityToUnity.V42toV23.Address.CAbbr.CreateCollection(sourceList)

            Return _Collection
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection, ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Dim _intLength As Integer = -1

            '入力ガード
            If (sourceList Is Nothing) Then Return _intLength
            ' The return value is the full source count, not the number appended. For example,
            ' with 5 items and a start of 2, items 2 to 4 are added and 5 is returned. Only a
            ' Nothing source gives -1.
            _intLength = sourceList.Count

            If (intStartIndex < 0) Then Return _intLength
            ' A start at or past the end, such as 5 for 5 items, adds nothing and still returns
            ' the count; a negative start above does the same.
            If (_intLength <= intStartIndex) Then Return _intLength

            '項目移動
            For _i As Integer = intStartIndex To _intLength - 1
                ' destList is used without a null check, so the caller must pass an existing
                ' collection.
                destList.Add(ConvertItem(sourceList(_i), Nothing))
            Next

            Return _intLength
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.Address.CAbbr, ByRef dest As DataObjectV23.Device.Address.CAbbr) As DataObjectV23.Device.Address.CAbbr

            Return DataConvertV42.UnityToUnity.V42toV23.Address.CAbbr.ConvertItem(source, dest)

        End Function

    End Class
End Namespace
