' Converts V66 group address entries into V32 ones by copying each field by hand onto an entry
' that SetDefault has initialised. The collection overload converts every entry in order, with no
' filtering, and always returns a new collection.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV32.Common.CCommon

Namespace V66toV32.Address
	''' <summary>
	''' Converts group entries from V66 to V32.
	''' </summary>
	Public Class CGroupAbbr

#Region "Public Method"

		Public Shared Function Convert(ByVal sourceList As v4.DataObjectV66.Device.Address.CGroupAbbrCollection) As v3.DataObjectV32.Device.Address.CGroupAbbrCollection

			Dim destList As New v3.DataObjectV32.Device.Address.CGroupAbbrCollection
            Dim item As v4.DataObjectV66.Device.Address.CGroupAbbr
			For Each item In sourceList
                destList.Add(CGroupAbbr.Convert(item))
            Next item

            Return destList

        End Function

		Public Shared Function Convert(ByVal source As v4.DataObjectV66.Device.Address.CGroupAbbr) As v3.DataObjectV32.Device.Address.CGroupAbbr

            Dim item As New v3.DataObjectV32.Device.Address.CGroupAbbr
            item.SetDefault(True)
            item.GroupAbbrNo = source.GroupAbbrNo
            item.Name = source.Name
            item.SendGroup = source.SendGroup
            ' The member list is rebuilt as a new V32 list holding the same abbreviation numbers
            ' in source order, so the result does not share the V66 list object.
            item.AbbrNoList = New v3.DataObjectV32.Device.Address.Parameter.CAbbrNoList
            Dim abbrNo As String
            For Each abbrNo In source.AbbrNoList
                item.AbbrNoList.Add(abbrNo)
            Next abbrNo

            item.Model = source.Model
            ' Unlike CAbbr.ConvertItem, all three ReferLicence values are copied as they are.
            item.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            item.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            item.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            item.EditFlag = GetEditFlag(source.EditFlag)

            Return item
        End Function

#End Region

    End Class

End Namespace
