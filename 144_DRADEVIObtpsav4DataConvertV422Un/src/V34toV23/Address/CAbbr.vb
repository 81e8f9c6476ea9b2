Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter

Namespace V34toV23.Address

    ''' <summary>
    ''' Downgrades V34 address abbreviations to V23 in two hops through V30. Unlike CUser and
    ''' CTrack, there is no V20 step here.
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' Convert a sourceList of type CAbbrCollection under V4 format into a destList of type DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection under V2 format without any modification.
        ''' </summary>
        ''' <param name="sourceList">a collection of type CAbbrCollection</param>
        ''' <returns>a collection of type DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection</returns>
        Public Shared Function CreateCollection( _
                ByVal sourceList As CAbbrCollection) _
            As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection

            Dim _CAbbrCollection As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
            ' The V30 collection is only an intermediate and is not returned.
            Dim intermediate As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = DataConvertV422.UnityToUnity.V34toV30.Address.CAbbr.CreateCollection(sourceList)

            _CAbbrCollection = DataConvertV422.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(intermediate)

            Return _CAbbrCollection

        End Function


        ''' <summary>
        ''' Convert a sourceList of type CAbbrCollection under V4 format into a destList of type DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection under V2 format without any modification.
        ''' </summary>
        ''' <param name="sourceList">a collection of type CAbbrCollection</param>
        ''' <param name="destList">a collection of type DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection</param>
        ''' <returns>count of converted item</returns>
        Public Shared Function MoveCollection( _
                ByVal sourceList As CAbbrCollection, _
                ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
                ByVal intStartIndex As Integer) As Integer

            ' The whole source is first converted into a new V30 collection. Only the V30-to-V23
            ' step writes into destList, starting at intStartIndex, and its count is returned.
            Dim intermediate As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = DataConvertV422.UnityToUnity.V34toV30.Address.CAbbr.CreateCollection(sourceList)
            Return DataConvertV422.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(intermediate, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Convert a source of type CAbbr under V4 format into a dest of type DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr under V2 format without any modification.
        ''' </summary>
        ''' <param name="source">CAbbr</param>
        ''' <param name="dest">DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr</param>
        ''' <returns>DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr</returns>
        Public Shared Function ConvertItem( _
                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr, _
                ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) _
            As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr

            Dim sourceTemp As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr = source
            Dim destTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
            Dim sourceInternal As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = Nothing
            Dim destInternal As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = Nothing

            ' destInternal stays Nothing and is never read afterwards. The V30 result is taken
            ' from the return value into sourceInternal.
            sourceInternal = DataConvertV422.UnityToUnity.V34toV30.Address.CAbbr.ConvertItem(sourceTemp, destInternal)
            ' Only this hop receives the caller's ByRef dest.
            destTemp = DataConvertV422.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(sourceInternal, dest)

            Return destTemp

        End Function


    End Class

End Namespace
