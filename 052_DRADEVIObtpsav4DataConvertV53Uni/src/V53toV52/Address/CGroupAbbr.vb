' Converts V53 group address entries, singly or as a collection, to new V52 objects by copying
' each field explicitly after SetDefault and mapping the edit flag through
' Common.CCommon.GetEditFlag.
#Region " Option Definitions "
Option Strict On
Option Explicit On
#End Region
Imports UnityV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports UnityV52 = DRADEVIO.bt.psa.v4.DataObjectV52.Device

Namespace V53toV52.Address
    Public Class CGroupAbbr

#Region " Implements or Inherits "
#End Region

#Region " Defienes "
#End Region

#Region " Shared Methods "
        ''' <summary>
        ''' Every entry is converted in source order with no filtering; an empty source gives an
        ''' empty collection.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As UnityV53.Address.CGroupAbbrCollection) As UnityV52.Address.CGroupAbbrCollection
            Dim destinationList As New UnityV52.Address.CGroupAbbrCollection

            For Each source As UnityV53.Address.CGroupAbbr In sourceList
                destinationList.Add(Convert(source))
            Next

            Return destinationList
        End Function

        Public Shared Function Convert(ByVal source As UnityV53.Address.CGroupAbbr) As UnityV52.Address.CGroupAbbr
            Dim dest As New UnityV52.Address.CGroupAbbr

            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new AbbrNoList replaces the existing one and then takes each source number in
            ' order, duplicates included.
            dest.AbbrNoList = New UnityV52.Address.Parameter.CAbbrNoList

            For Each abbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(abbrNo)
            Next

            dest.Model = source.Model

            ' All three ReferLicence values are copied as they stand, unlike CAbbr.ConvertItem,
            ' which fixes two of them.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            '編集フラグ
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
#End Region
    End Class
End Namespace
