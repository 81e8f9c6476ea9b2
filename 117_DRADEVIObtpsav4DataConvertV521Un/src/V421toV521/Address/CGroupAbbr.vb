' Converts group abbreviation entries from the V421 data objects to their V521 counterparts. The
' collection overload walks the source list and hands each entry to the single-item overload. That
' overload builds a fresh destination, fills it with defaults and then overwrites the carried-over
' fields.
Namespace V421toV521.Address
    ''-------------------------------------------------------------------------
    ''
    ''	全体変換クラス：
    ''	CGroupAbbrクラスを変換する
    ''
    Public Class CGroupAbbr

        ''-------------------------------------------------------------------------
        ''	全体変換
        ''
        ''	param[in]	source					変換元項目
        ''	return		dest					変換先項目
        ''-------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbrCollection
            Dim destList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbrCollection
            Dim source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CGroupAbbr

            ' The output keeps source order, with one entry per source entry; an empty source list
            ' yields an empty collection.
            For Each source In sourceList
                destList.Add(Convert(source))
            Next
            Return destList

        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr()
            Dim abbrNo As String

            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new list replaces whatever SetDefault left in AbbrNoList, so the result holds
            ' exactly the source numbers in their source order.
            dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter.CAbbrNoList

            For Each abbrNo In source.AbbrNoList
                dest.AbbrNoList.Add(abbrNo)
            Next

            dest.Model = source.Model
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
