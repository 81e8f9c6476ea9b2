' Converts V53 group address entries and their collections to V32 group entries. The collection
' overload converts each group with the single-item overload, which defaults the target and then
' copies the group number, name, send group, member abbreviation numbers, model and refer-licence
' fields one by one. The edit flag is mapped last through CCommon.GetEditFlag.
Imports System
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV32.Common
Namespace V53toV32.Address
Public Class CGroupAbbr

#Region "= 機能 ="

    Sub New()
    End Sub

    Public Overloads Shared Function Convert(ByVal sourceList As v4.DataObjectV53.Device.Address.CGroupAbbrCollection) As v3.DataObjectV32.Device.Address.CGroupAbbrCollection
        'コレクションオブジェクトの生成
        Dim destList As New v3.DataObjectV32.Device.Address.CGroupAbbrCollection
        For Each source As v4.DataObjectV53.Device.Address.CGroupAbbr In sourceList
            destList.Add(Convert(source))
        Next
        Return destList
    End Function


    ''' <summary>
    ''' 型変換する(V53toV32)
    ''' </summary>
    ''' <param name="source">D53オブジェクト</param>
    ''' <returns>V32オブジェクト</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function Convert(ByVal source As v4.DataObjectV53.Device.Address.CGroupAbbr) As v3.DataObjectV32.Device.Address.CGroupAbbr
        'コレクションオブジェクトの生成
        Dim dest As New v3.DataObjectV32.Device.Address.CGroupAbbr
        dest.SetDefault(True)
        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup
        ' A new list replaces the default one, and numbers are added one at a time, so dest does
        ' not share the source's list object; order and duplicates carry over unchanged.
        dest.AbbrNoList = New v3.DataObjectV32.Device.Address.Parameter.CAbbrNoList
        For Each strAbbrNo As String In source.AbbrNoList
            dest.AbbrNoList.Add(strAbbrNo)
        Next
        dest.Model = source.Model
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        ' UseReferLicence is copied from the source here, unlike abbreviated entries, where the
        ' V32 value is always forced to "Level".
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        '編集フラグ変換
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

#End Region
End Class
End Namespace
