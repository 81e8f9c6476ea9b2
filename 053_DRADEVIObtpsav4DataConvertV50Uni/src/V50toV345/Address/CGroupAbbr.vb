' Converts V50 group-abbreviation entries into V345 ones, one output item per input item in the
' same order, with no filtering. The list overload delegates each item to the single-item Convert,
' which starts from SetDefault(True) and explicitly copies the group fields, the
' abbreviation-number list and the reference-licence settings.
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV345.Common

Namespace V50toV345.Address
    '''<summary>CGroupAbbr(V50toV345 Unity)</summary>
    '''<remarks>V50DataからV345Dataに変換</remarks>
    Public Class CGroupAbbr
        '''<summary>V345データ生成</summary>
        '''<param name="sourceList">V50データ</param>
        '''<returns>V345データ</returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV50.Device.Address.CGroupAbbrCollection) _
            As DataObjectV345.Device.Address.CGroupAbbrCollection
            Dim destList As New DataObjectV345.Device.Address.CGroupAbbrCollection
            For Each sourceItem As DataObjectV50.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(sourceItem))
            Next
            Return destList
        End Function

        '''<summary>V345データ変換</summary>
        '''<param name="source">V50データ</param>
        '''<returns>V345データ</returns>
        Public Shared Function Convert(ByVal source As DataObjectV50.Device.Address.CGroupAbbr) _
            As DataObjectV345.Device.Address.CGroupAbbr

            Dim dest As New DataObjectV345.Device.Address.CGroupAbbr
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A fresh CAbbrNoList is built and filled entry by entry, so dest never holds the
            ' source's list object; an empty source list leaves it empty.
            dest.AbbrNoList = New DataObjectV345.Device.Address.Parameter.CAbbrNoList
            For Each abbr As String In source.AbbrNoList
                dest.AbbrNoList.Add(abbr)
            Next
            dest.Model = source.Model
            ' Here the reference-licence values are taken from the source, unlike
            ' CAbbr.ConvertItem, which sets two of them to constant strings.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
