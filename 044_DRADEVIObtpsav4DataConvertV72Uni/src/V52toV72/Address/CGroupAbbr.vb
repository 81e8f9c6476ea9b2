' Converts V52 group-address entries to V72, creating one new object per source entry and keeping
' collection order. Each object starts from SetDefault, then gets its number, name, send group,
' model, member abbreviation numbers and reference licence copied explicitly, with the edit flag
' mapped last.
Imports DRADEVIO.bt.psa.v4

Namespace V52toV72.Address
    ''' <summary>
    ''' Class for convert GroupAbbr infomation
    ''' </summary>
    Public Class CGroupAbbr

#Region "Convert"
        ''' <summary>
        ''' Conert GroupAbbr information
        ''' </summary>
        ''' <param name="sourceList">Original object</param>
        ''' <returns>Destination object</returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV52.Device.Address.CGroupAbbrCollection) As DataObjectV72.Device.Address.CGroupAbbrCollection
            Dim destList As New DataObjectV72.Device.Address.CGroupAbbrCollection

            For Each org As DataObjectV52.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(org))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Conert GroupAbbr information
        ''' </summary>
        ''' <param name="source">Original object</param>
        ''' <returns>Destination object</returns>
        Public Shared Function Convert(ByVal source As DataObjectV52.Device.Address.CGroupAbbr) As DataObjectV72.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV72.Device.Address.CGroupAbbr

            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A fresh list replaces whatever SetDefault left, so the members come only from the
            ' source and are added in the same order; an empty source list gives an empty list.
            dest.AbbrNoList = New DataObjectV72.Device.Address.Parameter.CAbbrNoList

            For Each strAbbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(strAbbrNo)
            Next

            dest.Model = source.Model
            ' All three ReferLicence values come from the source here, unlike CAbbr.ConvertItem,
            ' which fixes two of them.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            '要編集項目の手動コピー
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
#End Region
    End Class
End Namespace
