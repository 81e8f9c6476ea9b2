' Converts V51 group abbreviated-address entries into V53 entries, either a whole collection or a
' single entry. The collection overload calls the single-entry Convert for each source in order,
' with no filtering. The single-entry overload starts from SetDefault(True), copies each field
' explicitly and finishes with the edit flag mapped through CCommon.GetEditFlag.
Option Strict Off
Option Explicit On 

Imports DataObjectV51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V51toV53.Common
Namespace V51toV53.Address
    Public Class CGroupAbbr
        '''<summary>
        ''' DataObject GroupAbbr.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CGroupAbbrCollection) As DataObjectV53.Device.Address.CGroupAbbrCollection
            Dim destList As New DataObjectV53.Device.Address.CGroupAbbrCollection

            For Each source As DataObjectV51.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        '''<summary>
        ''' DataObject GroupAbbr.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CGroupAbbr) As DataObjectV53.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV53.Device.Address.CGroupAbbr

            'ベースクラスにAbbrNoを定義しておくことに
            'よる初期化関係のエラー対応
            dest.SetDefault(True)

            '個別にコピー
            dest.GroupAbbrNo = source.GroupAbbrNo                                   '  4:グループ短縮登録番号
            dest.Name = source.Name                                                 ' 24:グループ宛先名
            dest.SendGroup = source.SendGroup                                                 '  1:送信設定

            '  2:アドレス登録
            dest.AbbrNoList = New DataObjectV53.Device.Address.Parameter.CAbbrNoList
            For Each AbbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(AbbrNo)
            Next

            dest.Model = source.Model                                   '  1:モデル

            '参照権限
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo       ' 31:グループ名
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel   ' 31:参照レベルNo
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence     '  6:参照権の使用

            ' Assigned last, so the mapped V53 edit flag is the final value.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)


            Return dest
        End Function

    End Class
End Namespace
