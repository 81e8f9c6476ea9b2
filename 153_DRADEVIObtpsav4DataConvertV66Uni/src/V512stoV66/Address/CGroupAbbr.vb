' Converts V512s group address-book entries to V66, either one at a time or as a whole collection.
' The collection form calls the single form for each entry in order. The single form starts from a
' defaulted V66 group, copies its fields by hand, including a new copy of the member number list
' and all three reference-licence fields, and then maps the edit flag.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V512stoV66.Common
Namespace V512stoV66.Address
    ''' <summary>
    '''V51Sの内部データフォーマットの<see cref="DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CGroupAbbr">アドレス帳</see>からV66形式への変換を行うためのクラスです。  
    ''' </summary> 
    Public Class CGroupAbbr
        ''' <summary>
        ''' 変換処理を行いその結果を返します（一覧）
        ''' </summary>
        ''' <param name="sourceList">変換元のコレクション</param>
        ''' <returns>変換結果（一覧）</returns>
        ''' <remarks></remarks>
        ''' <history> 
        '''  2017/09/25 Version 1.5 Convert Version-up from ver.51Sn to ver.66.
        ''' </history>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbrCollection

            Dim dblList As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbrCollection()
            ' Every source entry is converted with no filtering, unlike CAbbr.CreateCollection, so
            ' the result has the same count and order as the source.
            For Each item As DataObjectV512s.Device.Address.CGroupAbbr In sourceList
                dblList.Add(Convert(item))
            Next


            Return dblList
        End Function

        ''' <summary>
        ''' 変換処理を行いその結果を返します（単一）
        ''' </summary>
        ''' <param name="source">変換元のアドレス帳の情報</param>
        ''' <returns>変換後のアドレス帳の情報</returns>
        ''' <remarks></remarks>
        ''' <history> 
        '''  2017/09/25 Version 1.5 Convert Version-up from ver.51Sn to ver.66.
        ''' </history>
        Public Shared Function Convert(ByVal source As DataObjectV512s.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbr

            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbr()
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list is filled, so later changes to either list do not affect the other; the
            ' number strings are added in source order.
            dest.AbbrNoList = New DataObjectV66.Device.Address.Parameter.CAbbrNoList()
            For Each item As String In source.AbbrNoList
                dest.AbbrNoList.Add(item)
            Next

            dest.Model = source.Model
            ' All three licence fields are taken from the source here, whereas CAbbr.ConvertItem
            ' fixes the use mode and the group number.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class

End Namespace
