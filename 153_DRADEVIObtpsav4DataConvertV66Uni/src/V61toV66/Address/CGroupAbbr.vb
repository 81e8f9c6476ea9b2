' Converts V61 group entries (CGroupAbbr) to V66, either singly or as a whole collection, by
' copying fields explicitly on top of SetDefault(True) defaults rather than by reflection.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V61toV66.Common

Namespace V61toV66.Address

    ''' <summary>
    ''' グループ短縮　クラス
    ''' </summary>
    Public Class CGroupAbbr


        '-------------------------------------------------------------------------------
        ' 機能：複数件変換用関数
        '　引数：sourceList  元リスト
        '-------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV61.Device.Address.CGroupAbbrCollection) _
                           As DataObjectV66.Device.Address.CGroupAbbrCollection
            ' Every source entry is converted, in order; an empty list gives an empty collection.
            Dim destList As New DataObjectV66.Device.Address.CGroupAbbrCollection

            For Each source As DataObjectV61.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        '-------------------------------------------------------------------------------
        ' 機能：データ変換関数
        '　引数：source データオブジェクト(読込時)
        '-------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal source As DataObjectV61.Device.Address.CGroupAbbr) _
                            As DataObjectV66.Device.Address.CGroupAbbr

            ' SetDefault(True) runs first, so any V66 property not assigned below keeps the value
            ' it set.
            Dim dest As New DataObjectV66.Device.Address.CGroupAbbr()
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list is built and filled item by item, so the V66 entry does not share the V61
            ' list object; an empty source list yields an empty list.
            dest.AbbrNoList = New DataObjectV66.Device.Address.Parameter.CAbbrNoList
            For Each stAbbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(stAbbrNo)
            Next
            dest.Model = source.Model

            ' Unlike CAbbr.ConvertItem, all three ReferLicence values here come from the source
            ' rather than being fixed.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            ' Translated through CCommon.GetEditFlag because the V61 and V66 edit flags are
            ' separate types.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class


End Namespace
