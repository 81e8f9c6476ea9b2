Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV521.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter

Namespace V53toV521.Address
    ''' <summary>
    ''' Converts group entries to the older format field by field, and every entry is kept.
    ''' </summary>
    Public Class CGroupAbbr

        ''' <summary>
        ''' Convert of group abbr list.
        ''' </summary>
        ''' <param name="sourceList">The object of source group abbr list.</param>
        ''' <returns>The object of dest group abbr list.</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(sourceList As DataObjectV53.Device.Address.CGroupAbbrCollection) As DataObjectV521.Device.Address.CGroupAbbrCollection

            Dim destList As New DataObjectV521.Device.Address.CGroupAbbrCollection()

            For Each SourceAbbr As DataObjectV53.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(SourceAbbr))
            Next

            Return (destList)

        End Function

        ''' <summary>
        ''' Convert of group abbr.
        ''' </summary>
        ''' <param name="source">The object of source group abbr.</param>
        ''' <returns>The object of dest group abbr.</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(source As DataObjectV53.Device.Address.CGroupAbbr) As DataObjectV521.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV521.Device.Address.CGroupAbbr()

            ' Defaults are set first so fields not copied below keep their default values.
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new member list is built so the destination does not share the source's list.
            ' Members are added in source order.
            dest.AbbrNoList = New CAbbrNoList()

            For Each FunItem As String In source.AbbrNoList
                dest.AbbrNoList.Add(FunItem)
            Next

            dest.Model = source.Model
            ' Unlike address entries, the reference licence is copied as is, including its group
            ' number and mode.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            ' The edit state is mapped through CCommon.GetEditFlag rather than copied.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)


            Return (dest)

        End Function

    End Class
End Namespace
