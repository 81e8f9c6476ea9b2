' Converts V54 group address book entries into V74 entries, either singly or as a collection kept
' in source order. Each new entry starts from SetDefault(True). It then gets its group number,
' name, send group, model, member number list and reference licence values copied explicitly, and
' finally EditFlag is mapped through CCommon.GetEditFlag.
Imports System
Imports DataObj54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Namespace V54toV74.Address
''' <summary>
'''　グループアドレス帳情報コレクション変換クラス
''' </summary>
Public Class CGroupAbbr

    ''' <summary>
    ''' 変換処理
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>

    Public Shared Function Convert(ByVal sourceList As DataObj54.Address.CGroupAbbrCollection) As _
        DataObjectV74.Device.Address.CGroupAbbrCollection

        Dim destList As New DataObjectV74.Device.Address.CGroupAbbrCollection
        Dim data As DataObj54.Address.CGroupAbbr
        For Each data In sourceList
            destList.Add(Convert(data))
        Next
        Return destList

    End Function

    ''' <summary>
    ''' 変換処理（メンバー単位）
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>

    Public Shared Function Convert(ByVal source As DataObj54.Address.CGroupAbbr) As DataObjectV74.Device.Address.CGroupAbbr


        Dim dest As New DataObjectV74.Device.Address.CGroupAbbr

        dest.SetDefault(True)
        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name

        dest.SendGroup = source.SendGroup

        'ver2.7
        dest.AbbrNoList = New DataObjectV74.Device.Address.Parameter.CAbbrNoList
        ' The member list is rebuilt in a new CAbbrNoList by adding each number string in order,
        ' so dest shares no list object with the source, and an empty source list gives an empty
        ' one.
        Dim strNo As String
        For Each strNo In source.AbbrNoList
            dest.AbbrNoList.Add(strNo)
        Next

        dest.Model = source.Model
        ' All three reference licence values come from the source and are written into the
        ' ReferLicence object dest already holds. This differs from the address entry conversion,
        ' which fixes two of them.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Convert = dest

    End Function

End Class
End Namespace
