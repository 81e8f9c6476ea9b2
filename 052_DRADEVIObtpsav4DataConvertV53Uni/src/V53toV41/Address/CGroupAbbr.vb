' Builds V41 group abbreviation records from V53 ones, always returning a new collection. The
' collection overload calls the single-item overload for each source element in order, so an empty
' source yields an empty result. Each item starts from SetDefault, then has its fields copied one
' by one; its abbreviation number list is rebuilt and its edit flag is translated through
' CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.Common
Namespace V53toV41.Address
Public Class CGroupAbbr

    ''' <summary>
    ''' Collectionを変換します
    ''' </summary>
    ''' <param name="sourceList">移行元データ</param>
    ''' <returns>変換操作後のCollection(新規)</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CGroupAbbrCollection) As DataObjectV41.Device.Address.CGroupAbbrCollection

        Dim list As New DataObjectV41.Device.Address.CGroupAbbrCollection

        For Each source As DataObjectV53.Device.Address.CGroupAbbr In sourceList
            list.Add(CGroupAbbr.Convert(source))
        Next

        Return list
    End Function

    ''' <summary>
    ''' 1項目分の変換を行います
    ''' </summary>
    ''' <param name="source">元データ</param>
    ''' <returns>移行先項目</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CGroupAbbr) As DataObjectV41.Device.Address.CGroupAbbr
        Dim dest As New DataObjectV41.Device.Address.CGroupAbbr

        ' This runs before the copies, so any field not assigned below keeps whatever SetDefault
        ' gives it.
        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup
        ' A fresh list filled string by string means dest never holds the source's list object.
        dest.AbbrNoList = New DataObjectV41.Device.Address.Parameter.CAbbrNoList

        For Each abbrNo As String In source.AbbrNoList
            dest.AbbrNoList.Add(abbrNo)
        Next

        dest.Model = source.Model

        ' Only the three fields are copied into the ReferLicence already held by dest, so it must
        ' not be Nothing after SetDefault.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        ' The edit flag is mapped to its V41 form, not copied as is.
        dest.EditFlag = DataConvertV53.UnityToUnity.V53toV41.Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function
End Class
End Namespace
