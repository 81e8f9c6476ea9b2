' Converts V4.01 group abbreviated-address entries to V5.00. The collection overload runs the item
' overload once per entry, in source order. The item overload starts from defaults and copies each
' field explicitly, member numbers one string at a time. Unlike the single-entry conversion, all
' three refer licence values come from the source, and Common.CCommon.GetEditFlag maps the edit
' flag.
Imports DataV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address
Imports DataV401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DataV401Common = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DataV50Common = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address
Namespace V401toV50.Address
    Public Class CGroupAbbr
        ''' <summary>
        ''' Convert a collection from V4.01 to V5.00
        ''' </summary>
        ''' <param name="sourceList">List of V4.01 object</param>
        ''' <returns>The version 5 object</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function Convert(ByVal sourceList As DataV401.CGroupAbbrCollection) As DataV50.CGroupAbbrCollection
            Dim destList As New DataV50.CGroupAbbrCollection

            For Each item As DataV401.CGroupAbbr In sourceList
                destList.Add(Convert(item))
            Next
            Return (destList)
        End Function

        ''' <summary>
        ''' Convert a item from V4.01 to V5.00
        ''' </summary>
        ''' <param name="source">V4.01 object</param>
        ''' <returns>the new list for V5.00</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function Convert(ByVal source As DataV401.CGroupAbbr) As DataV50.CGroupAbbr
            Dim dest As New DataV50.CGroupAbbr

            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new list replaces whatever the defaults set, so the result holds only the source's
            ' numbers, in source order. An empty source list gives an empty list.
            dest.AbbrNoList = New DataV50.Parameter.CAbbrNoList
            For Each strList As String In source.AbbrNoList
                dest.AbbrNoList.Add(strList)
            Next

            dest.Model = source.Model

            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            'EditFlag
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return (dest)
        End Function
    End Class
End Namespace
