' Converts address-book group entries from the V511s model to V53, either a whole collection or
' one entry at a time, with no filtering. Each entry starts from SetDefault(True), then takes its
' group number, name, send group, member abbreviation numbers, model and reference licence from
' the source, with EditFlag mapped through Common.CCommon.GetEditFlag.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4

Namespace V511stoV53.Address
Public Class CGroupAbbr

#Region "Publicメソッド"

    ''' <summary>UnityデータをV53データにコンバートする関数</summary>
    ''' <param name="sourceList">コンバート元オブジェクト</param>
    ''' <returns>コンバート先オブジェクト</returns>
    Public Shared Function Convert(ByVal sourceList As DataObjectV511s.Device.Address.CGroupAbbrCollection) As DataObjectV53.Device.Address.CGroupAbbrCollection

        'コンバータ実行
        Dim myDestList As New DataObjectV53.Device.Address.CGroupAbbrCollection

        Dim abbr As DataObjectV511s.Device.Address.CGroupAbbr

        For Each abbr In sourceList

            ' Destination order and count match the source collection.
            myDestList.Add(Convert(abbr))

        Next abbr

        Return myDestList

    End Function

    ''' <summary>UnityデータをV53データにコンバートする関数</summary>
    ''' <param name="source">コンバート元オブジェクト</param>
    ''' <returns>コンバート先オブジェクト</returns>
    Public Shared Function Convert(ByVal source As DataObjectV511s.Device.Address.CGroupAbbr) As DataObjectV53.Device.Address.CGroupAbbr

        'コンバータ実行
        Dim dest As New DataObjectV53.Device.Address.CGroupAbbr
        dest.SetDefault(True)
        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        '送信先グループを追加
        dest.SendGroup = source.SendGroup


        ' A new list replaces whatever SetDefault left there, and member numbers are added in
        ' source order, so an empty source list gives an empty destination list.
        dest.AbbrNoList = New DataObjectV53.Device.Address.Parameter.CAbbrNoList
        For Each abbrNo As String In source.AbbrNoList
            dest.AbbrNoList.Add(abbrNo)
        Next


        dest.Model = source.Model

        ' All three reference-licence fields are copied unchanged, unlike CAbbr.ConvertItem;
        ' dest.ReferLicence is written without being created, so it must already exist after
        ' SetDefault.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        'EditFlagのコンバート
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

#End Region

End Class
End Namespace
