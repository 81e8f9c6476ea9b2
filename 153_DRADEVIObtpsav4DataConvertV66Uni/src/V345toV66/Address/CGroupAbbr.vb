' Converts V345 group address entries to V66, either singly or as a whole collection kept in
' source order. Each entry starts from V66 defaults and is then filled field by field. The member
' address numbers are copied into a new list, and the edit flag is mapped through
' CCommon.GetEditFlag rather than copied.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DefAdrsV66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address
Imports DefEnumV66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports SrcAdrsV345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports SrcEnumV345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common

Namespace V345toV66.Address

    ''' <summary>
    ''' アドレス帳クラスの変換クラス(V3.4V5-V5からV66へ)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

        ''' <summary>
        ''' V66クラスの変換設定(コレクション)
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(sourceList As SrcAdrsV345.CGroupAbbrCollection) As DefAdrsV66.CGroupAbbrCollection
            ' No entries are filtered out, so the result matches sourceList in count and order; an
            ' empty source gives an empty collection.
            Dim conv As New DefAdrsV66.CGroupAbbrCollection
            Dim sourceObj As SrcAdrsV345.CGroupAbbr
            For Each sourceObj In sourceList
                conv.Add(CGroupAbbr.Convert(sourceObj))
            Next
            Return conv
        End Function

        ''' <summary>
        ''' V66クラスの変換設定(アイテム)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(source As SrcAdrsV345.CGroupAbbr) As DefAdrsV66.CGroupAbbr
            Dim dist As New DefAdrsV66.CGroupAbbr
            dist.SetDefault(True)
            Dim strAbbrNoList As String
            dist.GroupAbbrNo = source.GroupAbbrNo
            dist.Name = source.Name
            dist.SendGroup = source.SendGroup
            ' A new list replaces the default one, and numbers are added in source order, so any
            ' duplicates in the source are kept.
            dist.AbbrNoList = New DefAdrsV66.Parameter.CAbbrNoList
            For Each strAbbrNoList In source.AbbrNoList
                dist.AbbrNoList.Add(strAbbrNoList)
            Next
            dist.Model = source.Model
            ' Unlike CAbbr.ConvertItem, all three ReferLicence values come from the source, and
            ' they are written into dist's existing ReferLicence object.
            dist.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dist.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dist.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dist.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dist
        End Function

    End Class

End Namespace
