' Converts group-abbreviation entries from the V345 address model to the V53 model. The collection
' overload fills a new V53 collection by calling the item overload once per source entry, in
' source order. The item overload defaults a new V53 object, copies the fields across and maps the
' edit flag through CCommon.GetEditFlag.
Imports V345Address = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports V53Address = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV53.Common

Namespace V345toV53.Address
    Public Class CGroupAbbr
        ''' <summary>
        ''' Copy destination setting
        ''' </summary>
        ''' <param name="sourceList">Copy source</param>
        ''' <returns>Return copy destination</returns>
        Public Shared Function Convert(ByVal sourceList As V345Address.CGroupAbbrCollection) As V53Address.CGroupAbbrCollection
            Dim tmpCollection As V53Address.CGroupAbbrCollection = New V53Address.CGroupAbbrCollection()

            For Each item As V345Address.CGroupAbbr In sourceList
                tmpCollection.Add(Convert(item))
            Next

            Return tmpCollection
        End Function

        ''' <summary>
        ''' Values are copied for each item
        ''' </summary>
        ''' <param name="source">Copy source</param>
        ''' <returns>Copy destination</returns>
        Public Shared Function Convert(ByVal source As V345Address.CGroupAbbr) As V53Address.CGroupAbbr
            Dim dest As V53Address.CGroupAbbr = New V53Address.CGroupAbbr()
            ' Defaults come first, so V53 properties with no V345 counterpart keep their
            ' SetDefault(True) values.
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name

            dest.SendGroup = source.SendGroup

            '2015/10/30 Re-merge
            dest.AbbrNoList = New V53Address.Parameter.CAbbrNoList
            For Each str As String In source.AbbrNoList
                dest.AbbrNoList.Add(str)
            Next

            dest.Model = source.Model

            ' ReferLicence itself is not replaced, only its members are written, so it must
            ' already exist on the new object.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
