' Converts V50 group abbreviated-address (GroupAbbr) records into V51 CGroupAbbr objects, one at a
' time or as a whole collection. The collection overload creates a new V51 collection and fills it
' in source order using the item overload. The item overload copies each field by hand and maps
' the edit flag with CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.CommonV51
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V50tov51.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address

Namespace V50tov51.Address

    ''' <summary>
    ''' GroupAbbrオブジェクトコンバータークラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

        ''' <summary>
        ''' GroupAbbrオブジェクトのコレクションを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>DCommon.CGroupAbbr, CGroupAbbrTypeオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV50.Device.Address.CGroupAbbrCollection) As CGroupAbbrCollection

            Dim result As CGroupAbbrCollection
            result = New CGroupAbbrCollection

            ' Every entry is converted, with no send-mode or edit-flag filter; an empty source
            ' list gives an empty collection.
            For Each _aCGroupAbbr As DataObjectV50.Device.Address.CGroupAbbr In sourceList
                result.Add(Convert(_aCGroupAbbr))
            Next

            Return result
        End Function

        ''' <summary>
        ''' GroupAbbrオブジェクトを変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>DCommon.CGroupAbbr</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal source As DataObjectV50.Device.Address.CGroupAbbr) As DataObjectV51.Device.Address.CGroupAbbr

            Dim result As New DataObjectV51.Device.Address.CGroupAbbr
            result.SetDefault(True)

            result.GroupAbbrNo = source.GroupAbbrNo
            result.Name = source.Name
            result.SendGroup = source.SendGroup
            ' A new abbr number list is created and filled string by string in source order, so
            ' the result never holds the V50 list object itself.
            result.AbbrNoList = New DataObjectV51.Device.Address.Parameter.CAbbrNoList
            For Each _strAbbrNo As String In source.AbbrNoList
                result.AbbrNoList.Add(_strAbbrNo)
            Next
            result.Model = source.Model
            ' All three ReferLicence fields come from the source, unlike CAbbr.ConvertItem, which
            ' fixes two of them. Since result.ReferLicence is written into rather than created, it
            ' must already exist after SetDefault.
            result.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            result.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            result.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            result.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return result
        End Function
    End Class

End Namespace
