' Converts group abbreviation entries from the V5211 data objects to V345 ones, either singly or
' as a whole collection in source order. Each destination starts from its defaults and then
' receives the group number, name, send group, member list, model and mapped edit flag.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine

Namespace v5211toV345.Address
    Public Class CGroupAbbr
        ''' <summary>
        '''   アドレス帳用の変換メソッド
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CGroupAbbrCollection) As DataObjectV345.Device.Address.CGroupAbbrCollection

            Dim addressList As DataObjectV5211.Device.Address.CGroupAbbr

            Dim destListConvert As New DataObjectV345.Device.Address.CGroupAbbrCollection
            For Each addressList In sourceList
                destListConvert.Add(Convert(addressList))
            Next
            Return destListConvert
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CGroupAbbr) As DataObjectV345.Device.Address.CGroupAbbr
            'ベースとなるものを生成

            Dim dest As New DataObjectV345.Device.Address.CGroupAbbr()
            ' Defaults are applied first, so destination members not copied below keep their
            ' SetDefault values.
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name 'NOTFORCOPY
            dest.SendGroup = source.SendGroup

            '■AbbrNoList
            dest.AbbrNoList = New DataObjectV345.Device.Address.Parameter.CAbbrNoList
            ' Members are copied one string at a time into a newly created list, so the
            ' destination does not share the source's list object. Whatever list SetDefault put on
            ' the destination is replaced.
            For Each orgItem As String In source.AbbrNoList
                dest.AbbrNoList.Add(orgItem)
            Next
            '■Model
            dest.Model = source.Model
            '■EditFlag
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
