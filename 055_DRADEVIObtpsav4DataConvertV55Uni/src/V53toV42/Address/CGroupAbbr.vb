' Converts group address entries from V53 to V42 objects. The collection overload maps each entry,
' in order, through the item overload. That overload starts from SetDefault(True), copies the
' group's fields, rebuilds the member number list and translates the edit flag via
' CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports ADDRESS_V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports ADDRESS_V42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV42.Common
Namespace V53toV42.Address
Public Class CGroupAbbr

#Region "Publicメソッド"
    Public Shared Function Convert(ByVal sourceList As ADDRESS_V53.Device.Address.CGroupAbbrCollection) As ADDRESS_V42.Device.Address.CGroupAbbrCollection

        Dim result As New ADDRESS_V42.Device.Address.CGroupAbbrCollection

        For Each item As ADDRESS_V53.Device.Address.CGroupAbbr In sourceList
            result.Add(Convert(item))
        Next

        Return result

    End Function
#End Region

#Region "Privateメソッド"
    ''' <summary>
    ''' Convert CGroupAbbr
    ''' </summary>
    ''' <param name="source">CGroupAbbr(Source format)</param>
    ''' <returns>CGroupAbbr(Dest format)</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As ADDRESS_V53.Device.Address.CGroupAbbr) As ADDRESS_V42.Device.Address.CGroupAbbr
        Dim ev42 As New ADDRESS_V42.Device.Address.CGroupAbbr
        ev42.SetDefault(True)

        With ev42
            .GroupAbbrNo = source.GroupAbbrNo
            .Name = source.Name
            .SendGroup = source.SendGroup
            ' A new list replaces whatever SetDefault left. The source numbers are appended in
            ' their original order, duplicates included.
            .AbbrNoList = New ADDRESS_V42.Device.Address.Parameter.CAbbrNoList

            For Each item As String In source.AbbrNoList
                .AbbrNoList.Add(item)
            Next

            .Model = source.Model
            ' All three ReferLicence values are copied from the source into the object ev42
            ' already holds.
            .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        End With

        Return ev42
    End Function
#End Region
End Class
End Namespace
