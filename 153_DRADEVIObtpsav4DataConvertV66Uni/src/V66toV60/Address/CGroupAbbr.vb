' Converts V66 CGroupAbbr entries into V60 ones by explicit copying, with no filtering. The list
' overload calls the item overload once per entry, in source order. The item overload starts from
' SetDefault(True), copies the scalar and ReferLicence values, rebuilds AbbrNoList, and maps
' EditFlag through CCommon.GetEditFlag.
Namespace V66toV60.Address
    Public Class CGroupAbbr
        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="sourceList">変換元クラス<see cref="DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbrCollection"/></param>
        ''' <returns>変換結果クラス<see cref="DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbrCollection"/></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbrCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbrCollection

            For Each target As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(target))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">変換元クラス<see cref="DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbr"/></param>
        ''' <returns>変換結果クラス<see cref="DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbr"/></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbr

            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new list is built and filled string by string, so the result does not share the
            ' source's list object. Order and duplicates are kept, and an empty source list gives
            ' an empty one.
            dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CAbbrNoList
            For Each abbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(abbrNo)
            Next

            dest.Model = source.Model

            ' The three ReferLicence values are copied as they stand onto dest's existing
            ' ReferLicence, unlike CAbbr.ConvertItem, which fixes two of them.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            ' The flag is mapped, not assigned, because the V66 and V60 EEditFlag enums are
            ' different types.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV60.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
