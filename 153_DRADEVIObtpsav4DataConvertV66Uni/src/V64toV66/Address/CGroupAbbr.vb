' Converts V64 group address-book entries into V66 ones. The collection overload converts each
' entry in order with no filtering. The item overload starts from SetDefault(True), then copies
' the group number, name, send group and model and the three reference-licence fields. It rebuilds
' the member list as a new CAbbrNoList holding each source number string in order, and maps the
' edit flag through GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV64

Namespace V64toV66.Address
    ''' <summary>
    ''' 目的アドレス帳定義データと元アドレス帳定義データの相互変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr
        ''' <summary>
        ''' 目的グループアドレス帳定義データと元グループアドレス帳定義データの相互変換
        ''' </summary>
        ''' <param name="sourceList">元のグループアドレス帳定義データ</param>
        ''' <returns>目的グループアドレス帳定義データ</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV64.Device.Address.CGroupAbbrCollection) As DataObjectV66.Device.Address.CGroupAbbrCollection
            Dim dest As New DataObjectV66.Device.Address.CGroupAbbrCollection()

            For Each item As DataObjectV64.Device.Address.CGroupAbbr In sourceList
                dest.Add(Convert(item))
            Next
            Return dest
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV64.Device.Address.CGroupAbbr) As DataObjectV66.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV66.Device.Address.CGroupAbbr()
            dest.SetDefault(True)

            With dest
                .GroupAbbrNo = source.GroupAbbrNo
                .Name = source.Name
                .SendGroup = source.SendGroup
                ' A new list is created so the V66 entry never shares the V64 list object; an
                ' empty source list gives an empty list.
                .AbbrNoList = New DataObjectV66.Device.Address.Parameter.CAbbrNoList
                For Each AbbrNo As String In source.AbbrNoList
                    .AbbrNoList.Add(AbbrNo)
                Next
                .Model = source.Model

                .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With
            Return dest

        End Function

    End Class
End Namespace
