' Converts group address entries from V53 to V512s data objects, either a whole collection or a
' single entry. The collection overload calls the entry overload once per source entry, in order.
' The entry overload starts from SetDefault and then explicitly copies the group's fields, its
' list of member abbreviation numbers and its reference licence. The edit flag is mapped through
' CCommon.GetEditFlag last.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address

Namespace V53tov512s.Address
    Public Class CGroupAbbr

        ''' <summary>
        '''  Reconstructメソッド
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CGroupAbbrCollection
            'Return:CGroupAbbrCollection
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CGroupAbbrCollection
            Dim object_source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr

            ' Every entry is converted and none is filtered, so the result order follows
            ' sourceList.
            For Each object_source In sourceList
                dest.Add(Convert(object_source))
            Next

            Return dest

        End Function

        ''' <summary>
        ''' Reconstructメソッド
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CGroupAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CGroupAbbr
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new CAbbrNoList replaces whatever SetDefault left. The result therefore holds only
            ' the source's numbers, in source order and with any duplicates kept.
            dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.Parameter.CAbbrNoList
            Dim value As String
            For Each value In source.AbbrNoList
                dest.AbbrNoList.Add(value)
            Next

            dest.Model = source.Model
            ' All three ReferLicence fields come from the source here, unlike CAbbr.ConvertItem,
            ' which fixes UseReferLicence and ReferGroupNo.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            ' Set after every other field, from the V53 flag mapped to the V512s enum.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53tov512s.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class

End Namespace
