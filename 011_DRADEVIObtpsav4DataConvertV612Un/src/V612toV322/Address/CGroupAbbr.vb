' Converts group address book entries from V612 to V322 by explicit property copies rather than
' the reflection transfer. The collection Convert maps each item in order through the single-item
' Convert. That Convert starts each destination from SetDefault(True), then overwrites the number,
' name, send group, member list, model, all three ReferLicence values and the mapped EditFlag from
' the source.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common

Imports asAlias = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address

Namespace V612toV322.Address
''' <summary>
''' グループアドレス帳
''' </summary>
Public Class CGroupAbbr
    
    ''' <summary>
    ''' グループアドレス帳を変換する
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CGroupAbbrCollection) As asAlias.CGroupAbbrCollection
        Dim result As New asAlias.CGroupAbbrCollection
        For Each source As DataObjectV612.Device.Address.CGroupAbbr In sourceList
            result.Add(Convert(source))
        Next
        Return result
    End Function
    Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CGroupAbbr) As asAlias.CGroupAbbr
        Dim dest As asAlias.CGroupAbbr = New asAlias.CGroupAbbr
        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup

        ' The member list is replaced by a new list and refilled in source order, so default
        ' members are discarded and any repeated numbers are kept as they are.
        dest.AbbrNoList = New asAlias.Parameter.CAbbrNoList
        Dim strAbbrNo As String
        For Each strAbbrNo In source.AbbrNoList
            dest.AbbrNoList.Add(strAbbrNo)
        Next

        dest.Model = source.Model
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function
End Class
End Namespace
