' Converts group abbreviations, singly or as a collection, from V421 to V30 by passing them first
' through V421toV31 and then through V31toV30. Which overload runs depends only on the argument
' type.
Imports System.Globalization.CultureInfo
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V31toV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V31toV30
Imports V421toV31 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V421toV31


Namespace V421toV30.Address
    Public Class CGroupAbbr

#Region " Public Methods "
        Public Shared Function Convert(ByVal sourceList As V421.Device.Address.CGroupAbbrCollection) As V30.Device.Address.CGroupAbbrCollection
            Dim rObj As New V31.Device.Address.CGroupAbbrCollection

            ' Only the collection returned by the V421toV31 stage is passed on to the second
            ' stage.
            rObj = V421toV31.Address.CGroupAbbr.Convert(sourceList)
            Convert = V31toV30.Address.CGroupAbbr.Convert(rObj)
        End Function

        Public Shared Function Convert(ByVal source As V421.Device.Address.CGroupAbbr) As V30.Device.Address.CGroupAbbr
            ' For a single item, the V31 object exists only to bridge the two converters.
            Dim rObj As V31.Device.Address.CGroupAbbr = V421toV31.Address.CGroupAbbr.Convert(source)

            Convert = V31toV30.Address.CGroupAbbr.Convert(rObj)
        End Function
#End Region 'Public

    End Class 'CGroupAbbr
End Namespace
