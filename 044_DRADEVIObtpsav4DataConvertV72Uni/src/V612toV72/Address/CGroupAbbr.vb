Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports CDataV612Send = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports CDataV72Send = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address

Namespace V612toV72.Address
    ''' <summary>
    ''' Converts group entries from V612 to V72. Every group is copied in order, with no send-mode
    ''' filter.
    ''' </summary>
    Public Class CGroupAbbr
        ''' <summary>
        '''     Convert the Collection from old version to latest
        ''' </summary>
        ''' <param name="sourceList">sourceList of old version type</param>
        ''' <returns>destList of latest version type</returns>
        Public Shared Function Convert(sourceList As  _
                                       CDataV612Send.CGroupAbbrCollection) As CDataV72Send.CGroupAbbrCollection
            Dim destList As New CDataV72Send.CGroupAbbrCollection()
            For Each source As CDataV612Send.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        ''' <summary>
        '''     Convert the Group abbreviation information from old version to latest version
        ''' </summary>
        ''' <param name="source">Group abbreviation information of old version type</param>
        ''' <returns>Group abbreviation information of latest version type</returns>
        Public Shared Function Convert(source As CDataV612Send.CGroupAbbr) As CDataV72Send.CGroupAbbr
            Dim destination As New CDataV72Send.CGroupAbbr()
            destination.SetDefault(True)
            With destination
                .GroupAbbrNo = source.GroupAbbrNo
                .Name = source.Name
                .SendGroup = source.SendGroup
                ' A fresh list is built so the destination never shares the source list and any
                ' default members are dropped. Member numbers keep their source order, and
                ' duplicates are kept.
                .AbbrNoList = New CDataV72Send.Parameter.CAbbrNoList()
                For Each ltAbbr As String In source.AbbrNoList
                    .AbbrNoList.Add(ltAbbr)
                Next

                .Model = source.Model
                ' Unlike CAbbr.ConvertItem, all three reference licence fields are copied from the
                ' source.
                .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return destination
        End Function
    End Class
End Namespace
