' Converts V53 abbreviation entries and collections only as far as the V23 data objects, using two
' stages: V53 to V30, then V30 to V23. The V53 to V30 stage always works without a destination,
' and the caller's V23 object or list is handed only to the V30 to V23 stage. MoveCollection
' converts the whole source into a V30 collection first. It then lets the V30 to V23 stage move
' that collection into destList from the given start index.
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V53toV30.Address
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address

Namespace V53toV23.Address
    ''' <summary>
    ''' Shared, stateless helpers whose results stop at V23 rather than continuing down to V20.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Returns the V23 collection built by the V30 to V23 stage from the intermediate V30
        ''' collection; sourceList is read only by the first stage.
        ''' </summary>
        Public Shared Shadows Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As v2.DataObjectV23.Device.Address.CAbbrCollection

            'V53 >> V30
            Dim temp1 As v3.DataObjectV30.Device.Address.CAbbrCollection = v4.DataConvertV60.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)

            'V30 >> V23
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(temp1)

        End Function

        ''' <summary>
        ''' CollectionÇ©ÇÁListÇ÷ÇÃà⁄çs
        ''' </summary>
        ''' <param name="sourceList">çsÇ¢ÇΩÇ¢Collection</param>
        ''' <param name="destList">òAî‘ï“èWÉäÉXÉgÉ @ â¡ÅEÅEÅEçsÇ¢Ér</param>
        ''' <param name="intStartIndex">èäó√ÇÇ…ÇﬂÇÈÇÊÇ§Ç»äJénà íuëI</param>
        ''' <returns>è¡ÅEÅEÅEèIóπà íu</returns>
        ''' <remarks>ê≥èÌècóπÇ∑ÇÈ</remarks>
        Public Shared Shadows Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, _
                                                      ByRef destList As v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                                      ByVal intStartIndex As Integer) As Integer

            'V53 >> V30
            Dim temp1 As v3.DataObjectV30.Device.Address.CAbbrCollection = v4.DataConvertV60.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)

            'V30 >> V23
            Return V3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(temp1, destList, intStartIndex)

        End Function


        ''' <summary>
        ''' ê›íËíl
        ''' </summary>
        ''' <param name="source">ÉRÉsÅ[å≥≥[V30]</param>
        ''' <param name="dest">ÉRÉsÅ[êÊ[V23]</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Shadows Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, _
                                                   ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
            'V53 >> V30
            Dim temp1 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = v4.DataConvertV60.UnityToUnity.V53toV30.Address.CAbbr.ConvertItem(source, Nothing)
            'V30 >> V23
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(temp1, dest)
        End Function

    End Class
End Namespace
