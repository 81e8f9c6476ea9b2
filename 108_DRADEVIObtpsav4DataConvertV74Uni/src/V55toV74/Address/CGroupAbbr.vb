' Converts V55 group abbreviation data into V74 objects: the collection Convert walks the source
' list in order and hands each item to the item Convert, which builds a fresh V74 object, fills in
' its defaults and then overwrites them with the source values.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V55toV74.Common

Namespace V55toV74.Address
    ''' <summary>
    '''   CGroupAbbr convert object
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CGroupAbbr


        ''' <summary>
        '''   Convert collection data from sourceList to destList
        ''' </summary>
        ''' <param name="sourceList">source list is convert</param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function Convert(ByVal sourceList _
                                        As DataObjectV55.Device.Address.CGroupAbbrCollection _
                                       ) As DataObjectV74.Device.Address.CGroupAbbrCollection

            Dim destList As New DataObjectV74.Device.Address.CGroupAbbrCollection
            Dim sourceItem As DataObjectV55.Device.Address.CGroupAbbr

            ' The output keeps the source order and count, and an empty source list yields an
            ' empty V74 collection.
            For Each sourceItem In sourceList
                destList.Add(Convert(sourceItem))
            Next

            Return destList

        End Function

        ''' <summary>
        '''   Convert public informtion
        ''' </summary>
        ''' <param name="source">source is convert</param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CGroupAbbr _
                                       ) As DataObjectV74.Device.Address.CGroupAbbr

            Dim dest As New DataObjectV74.Device.Address.CGroupAbbr
            ' Defaults are applied first, so any V74 field not copied below keeps its default
            ' value.
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list is built and filled string by string, so the V74 object shares no list
            ' instance with the source.
            dest.AbbrNoList = New DataObjectV74.Device.Address.Parameter.CAbbrNoList
            For Each strAbbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(strAbbrNo)
            Next
            dest.Model = source.Model
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            ' The edit flag is translated through CCommon.GetEditFlag instead of being copied
            ' directly.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest

        End Function

    End Class
End Namespace
