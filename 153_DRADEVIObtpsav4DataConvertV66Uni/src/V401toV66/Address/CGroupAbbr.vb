' Converts group address entries from the V401 data objects into the V66 data objects. The
' collection overload runs the single-entry overload on each item in order, with no filtering. The
' single-entry overload starts from a defaulted V66 object and copies each field by hand. It
' rebuilds the member number list, copies ReferLicence field by field, and sets the mapped edit
' flag last.
Imports BTv4 = DRADEVIO.bt.psa.v4

Namespace V401toV66.Address
    ''' <summary>
    ''' グループアドレス帳 1要素
    ''' </summary>
    Public Class CGroupAbbr

        ''' <summary>
        ''' グループアドレス帳一覧変換 複数
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbrCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbrCollection

            Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CGroupAbbr
            For Each sourceItem In sourceList
                destList.Add(Convert(sourceItem))
            Next sourceItem

            Return destList

        End Function

        ''' <summary>
        ''' グループアドレス帳 1要素
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換したいオブジェクト</returns>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CGroupAbbr) As BTv4.DataObjectV66.Device.Address.CGroupAbbr
            Dim destination As New BTv4.DataObjectV66.Device.Address.CGroupAbbr

            ' Defaults go in first; the explicit assignments below then override them.
            destination.SetDefault(True)
            destination.GroupAbbrNo = source.GroupAbbrNo
            destination.Name = source.Name
            destination.SendGroup = source.SendGroup

            ' A fresh list replaces whatever SetDefault left. Each source string is appended in
            ' order, so duplicates are kept and an empty source gives an empty list.
            destination.AbbrNoList = New BTv4.DataObjectV66.Device.Address.Parameter.CAbbrNoList

            Dim rowSource As String
            For Each rowSource In source.AbbrNoList
                destination.AbbrNoList.Add(rowSource)
            Next rowSource

            destination.Model = source.Model

            ' Unlike CAbbr.ConvertItem, all three ReferLicence values are taken from the source
            ' rather than forced.
            destination.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            destination.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            destination.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            destination.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return destination

        End Function

    End Class
End Namespace
