' Builds V54 group-abbreviation objects from V74 ones. The collection overload walks the source
' list and passes each entry to the single-item overload, adding the results in source order.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV54.Common
Namespace V74toV54.Address
''' <summary>
''' Converts destination groups from the V74 format to V54.
''' </summary>
Public Class CGroupAbbr

    ''' <summary>
    ''' コレクションコピー
    ''' </summary>
    ''' <param name="sourceList">変換元のコレクション</param>
    ''' <returns>コピー後のコレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CGroupAbbrCollection) As DataObjectV54.Device.Address.CGroupAbbrCollection

        Dim result As New DataObjectV54.Device.Address.CGroupAbbrCollection

        For Each data As DataObjectV74.Device.Address.CGroupAbbr In sourceList
            result.Add(Convert(data))
        Next

        Return result

    End Function

    ''' <summary>
    ''' 単一コピー
    ''' </summary>
    ''' <param name="source">変換元のオブジェクト</param>
    ''' <returns>変換後のオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CGroupAbbr) As DataObjectV54.Device.Address.CGroupAbbr

        Dim result As New DataObjectV54.Device.Address.CGroupAbbr
        ' Defaults are set first, so any V54 field not copied below keeps its default value.
        result.SetDefault(True)

        result.GroupAbbrNo = source.GroupAbbrNo
        result.Name = source.Name
        result.SendGroup = source.SendGroup
        ' A new list is built and filled string by string, so the result does not share the
        ' source's list object.
        result.AbbrNoList = New DataObjectV54.Device.Address.Parameter.CAbbrNoList

        For Each data As String In source.AbbrNoList
            result.AbbrNoList.Add(data)
        Next

        result.Model = source.Model

        result.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        result.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        result.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        ' The edit flag is not copied directly but mapped through CCommon.GetEditFlag.
        result.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return result

    End Function


End Class
End Namespace
