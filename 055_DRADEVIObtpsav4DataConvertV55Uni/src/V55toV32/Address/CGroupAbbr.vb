Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV32.Common
Imports ConvertCommon = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV32.Common.CCommon

Namespace V55toV32.Address

    ''' <summary>
    ''' This is a converting class from CGroupAbbrCollection(V5.5) class to CGroupAbbrCollection(V3.2) class.
    ''' </summary>
    ''' <remarks>
    ''' Created ref from v3.2 version
    ''' </remarks>
    Public Class CGroupAbbr
        ''' <summary>
        ''' This is a converting method.
        ''' </summary>
        ''' <param name="sourceList">Source data(CGroupAbbrCollection(V5.5))</param>
        ''' <returns>Destination data(CGroupAbbrCollection(V3.2))</returns>
        ''' <remarks>
        ''' This method convert all properties and will return result of convert.
        ''' </remarks>
        Public Shared Function Convert(ByVal sourceList As  _
            DataObjectV55.Device.Address.CGroupAbbrCollection) _
            As DataObjectV32.Device.Address.CGroupAbbrCollection

            ' One V3.2 group is made per V5.5 group, in source order. Unlike
            ' CAbbr.CreateCollection, no entries are filtered here.
            Dim destList As New DataObjectV32.Device.Address.CGroupAbbrCollection

            For Each sourceItem As DataObjectV55.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(sourceItem))
            Next

            Return destList

        End Function
        ''' <summary>
        ''' This is a converting method.
        ''' </summary>
        ''' <param name="source">Source data(CGroupAbbr(V5.5))</param>
        ''' <returns>Destination data(CGroupAbbr(V3.2))</returns>
        ''' <remarks>
        ''' This method convert all properties and will return result of convert.
        ''' </remarks>
        Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CGroupAbbr) _
            As DataObjectV32.Device.Address.CGroupAbbr

            Dim dest As New DataObjectV32.Device.Address.CGroupAbbr
            ' SetDefault(True) runs first, so fields not assigned below keep their V3.2 defaults.
            dest.SetDefault(True)

            '----------------------------------------------------------------
            ' GroupAbbrNo
            '----------------------------------------------------------------
            dest.GroupAbbrNo = source.GroupAbbrNo

            '----------------------------------------------------------------
            ' Name
            '----------------------------------------------------------------
            dest.Name = source.Name
            '----------------------------------------------------------------
            ' SendGroup
            '----------------------------------------------------------------
            dest.SendGroup = source.SendGroup

            '----------------------------------------------------------------
            ' AbbrNoList
            '----------------------------------------------------------------
            dest.AbbrNoList = New DataObjectV32.Device.Address.Parameter.CAbbrNoList
            ' A new list is built and filled string by string, so dest does not share the source's
            ' list. An empty source list gives an empty list.
            For Each strData As String In source.AbbrNoList
                dest.AbbrNoList.Add(strData)
            Next

            '----------------------------------------------------------------
            ' Model
            '----------------------------------------------------------------
            dest.Model = source.Model

            '----------------------------------------------------------------
            ' ReferLicence
            '----------------------------------------------------------------
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            ' Unlike CAbbr.ConvertItem, all three ReferLicence values are carried over from the
            ' source, including ReferGroupNo on the line above.
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            '----------------------------------------------------------------
            ' EditFlag
            '----------------------------------------------------------------
            dest.EditFlag = ConvertCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class
End Namespace
