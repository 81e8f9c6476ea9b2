' Converts group-destination entries from V521 to V421 by explicit field copying. The collection
' overload maps each entry, in order, through the single-entry overload. That overload starts from
' defaults, copies the group number, name, send group, model and referral settings, and rebuilds
' the member number list.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address

Namespace V521toV421.Address
    Public Class CGroupAbbr
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 宛先データを変換します。
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV521.Device.Address.CGroupAbbrCollection) As DataObjectV421.Device.Address.CGroupAbbrCollection
            Dim Coll As New DataObjectV421.Device.Address.CGroupAbbrCollection
            For Each item As DataObjectV521.Device.Address.CGroupAbbr In sourceList
                Coll.Add(Convert(item))
            Next
            Return Coll
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 宛先データを変換します。
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function Convert(ByVal source As DataObjectV521.Device.Address.CGroupAbbr) As DataObjectV421.Device.Address.CGroupAbbr

            ' SetDefault runs before the copies, so every member not assigned below keeps its V421
            ' default.
            Dim dest As New DataObjectV421.Device.Address.CGroupAbbr

            '初期化
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list is built and filled with each member number string, so the V421 entry
            ' does not hold the V521 list object. An empty source list gives an empty list.
            dest.AbbrNoList = New DataObjectV421.Device.Address.Parameter.CAbbrNoList
            For Each item As String In source.AbbrNoList
                dest.AbbrNoList.Add(item)
            Next
            dest.Model = source.Model
            ' All three referral values are copied unchanged here, unlike CAbbr.ConvertItem, which
            ' fixes the kind and the group.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            ' Written last and mapped through GetEditFlag, as in the other converters.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)     '差分フラグ

            Return dest
        End Function

    End Class
End Namespace
