' Converts V521 group abbreviated-address entries into V72 entries, singly or as a collection. The
' collection overload passes each entry, in order, to the single-entry overload. That overload
' starts from V72 defaults, copies the fields one by one, rebuilds the member list and derives the
' edit flag last through Common.CCommon.GetEditFlag.
Imports VOLD = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports NEWD = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address

Namespace V521toV72.Address
    Public Class CGroupAbbr

        ''' <summary>
        ''' コレクションの変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As VOLD.CGroupAbbrCollection) As NEWD.CGroupAbbrCollection

            Dim destList As New NEWD.CGroupAbbrCollection

            For Each source As VOLD.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' 変換実装
        ''' </summary>
        ''' <param name="source">変換対象</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As VOLD.CGroupAbbr) As NEWD.CGroupAbbr

            Dim dest As New NEWD.CGroupAbbr
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new list replaces whatever SetDefault left, and the member numbers are added in
            ' source order, duplicates included.
            dest.AbbrNoList = New NEWD.Parameter.CAbbrNoList
            For Each objList As String In source.AbbrNoList
                dest.AbbrNoList.Add(objList)
            Next

            dest.Model = source.Model
            ' Unlike CAbbr.ConvertItem, this copies all three reference-licence fields from the
            ' source.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class
End Namespace
