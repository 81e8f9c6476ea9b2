Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v2.Common

Namespace V31toV30.Address
    ''' <summary>
    ''' Forwarding wrapper for group abbreviation data. Both overloads pass the V31 objects
    ''' unchanged to the V31 converter library and return its V30 result.
    ''' </summary>
    Public Class CGroupAbbr

#Region "v3.1 → v3.0"

        ''' <summary>
        ''' CGroupAbbrCollection(V31)データをCGroupAbbrCollection(V30)に変換します
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection) As CGroupAbbrCollection
            ' Nothing is checked or filtered here; any handling of Nothing is left to the library.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(sourceList)
        End Function

        ''' <summary>
        ''' CGroupAbbr(V31)データをCGroupAbbr(V30)に変換します
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(source)
        End Function

#End Region

    End Class

End Namespace
