' Converts group address entries and their collections from the DataObjectV5211 model to the
' DataObjectV521 model. The collection overload converts each entry in source order through the
' single-entry overload, which starts from SetDefault values and then assigns each field
' explicitly.
Namespace V5211toV521.Address
Public Class CGroupAbbr

#Region "メンバー関数"
    ''' <summary>変換処理</summary>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbrCollection
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbrCollection
        Dim temp As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CGroupAbbr

        For Each temp In sourceList
            destList.Add(Convert(temp))
        Next
        Return destList
    End Function

    ''' <summary>変換処理</summary>
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr

        Dim strItemData As String

        dest.SetDefault(True)
        dest.GroupAbbrNo = source.GroupAbbrNo                     'Number in Group
        dest.Name = source.Name                                   'Name
        dest.SendGroup = source.SendGroup                         'SendGroup

        '----------------------
        '名称一覧（変数リスト）
        '----------------------

        dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter.CAbbrNoList()
        ' AbbrNoList is replaced by a new list before it is filled, so it holds exactly the source
        ' numbers in source order, or no numbers when the source list is empty.
        For Each strItemData In source.AbbrNoList
            dest.AbbrNoList.Add(strItemData)
        Next
        dest.Model = source.Model

        ' The edit flag is mapped across the two models rather than assigned directly.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

#End Region

End Class
End Namespace
