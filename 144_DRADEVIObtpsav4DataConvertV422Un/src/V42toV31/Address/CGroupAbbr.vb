' Converts V4.2 group address-book data to V3.1, as a whole collection or a single group. Each
' call forwards to the same-named overload of the V42toV31 Address CGroupAbbr converter under
' UnityToUnity.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataConvertV42

Namespace V42toV31.Address


    Public Class CGroupAbbr

#Region "グループアドレス帳"

        ''' <summary>
        ''' Collection overload; whatever collection the converter returns is passed back
        ''' unmodified.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV31.Address.CGroupAbbr.Convert(sourceList)
        End Function

        ''' <summary>
        ''' [コンバート]グループアドレス帳(単体)
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV31.Address.CGroupAbbr.Convert(source)
        End Function

#End Region

    End Class

End Namespace
