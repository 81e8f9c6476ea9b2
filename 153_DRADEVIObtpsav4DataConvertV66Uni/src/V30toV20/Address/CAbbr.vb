' Converts address abbreviation data from V30 objects down to V20 objects by chaining two
' converters. The V66 library's V30-to-V23 CAbbr converter produces a V23 object or collection,
' and the V23-to-V20 CAbbr converter turns that into the returned V20 value. The methods are
' Shared and share no state. Nothing is passed as the first step's destination, so only the second
' step receives the caller's destination.
Namespace V30toV20.Address

    Public Class CAbbr

        ''' <summary>
        ''' ?R???N?V?????I?u?W?F?N?g?쐬
        ''' </summary>
        ''' <param name="sourceList">??l?R???N?V????</param>
        ''' <returns>?߂胊?X?g</returns>
        ''' <remarks></remarks>

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection

            ' The V23 list is a temporary built from the whole source, and the returned V20
            ' collection comes from the V23-to-V20 step.
            Dim listV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(listV23)

        End Function

        ''' <summary>
        ''' ?R???N?V?????I?u?W?F?N?g?R???N?V??????ʁ^?ړ??@??10.12.06
        ''' </summary>
        ''' <param name="sourceList">??l?R???N?V????</param>
        ''' <param name="destList">?ړI?̃R???N?V??????GREF???߂ŕԂ߂邱??</param>
        ''' <param name="intStartIndex">?ړI?̃R???N?V?????ɓZ???ނƂ???index(?P?J?n?ł??邱??)?A-?P???w?肳?ꂽ?ꍇ?A?ړI?̃R???N?V?????Ɂu?ǉ??v?A0?ȉ??A?R???N?V???????g?ɂ????index?l???A?w?肳?ꂽ?ꍇ?A?w??index?ʒu??Ƀ??[?U?[?̃R???N?V?????Ɂu?}???v?AVB?????_??p?????[?^?w??t???ŌĂяo??</param>
        ''' <returns>intDestIndex + sourceList.Count</returns>
        ''' <remarks></remarks>

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' The first step always builds a whole new V23 collection. destList (ByRef) and
            ' intStartIndex go unchanged to the V23-to-V20 MoveCollection, whose Integer is
            ' returned.
            Dim listV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(listV23, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' ?f?[?^?A?C?e?????ꏄ??
        ''' </summary>
        ''' <param name="source">??l</param>
        ''' <param name="dest">?ړI?̒l</param>
        ''' <returns>?ړI?̒l</returns>
        ''' <remarks></remarks>

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr

            ' dest is ByRef and is handed only to the second step.
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(sourceV23, dest)

        End Function

    End Class

End Namespace
