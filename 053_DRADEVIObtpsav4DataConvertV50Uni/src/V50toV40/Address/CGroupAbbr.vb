' Converts V50 address groups into V40 groups. The list Convert maps each group in order through
' the single-item Convert. That function starts from a SetDefault(True) object, copies the number,
' name, send group, model and referral licence settings field by field, builds a fresh member
' number list, and maps EditFlag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV40.Common

Namespace V50toV40.Address
    Public Class CGroupAbbr

        ''' <summary>
        ''' 宛先グループリストV4.0V42に変換するファンクション
        ''' </summary>
        ''' <param name="sourceList">宛先グループリスト</param>
        ''' <returns>変換された宛先グループリスト</returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV50.Device.Address.CGroupAbbrCollection) As DataObjectV40.Device.Address.CGroupAbbrCollection
            Dim destCollection As New DataObjectV40.Device.Address.CGroupAbbrCollection
            For Each source As DataObjectV50.Device.Address.CGroupAbbr In sourceList
                destCollection.Add(Convert(source))
            Next

            Return destCollection
        End Function
        ''' <summary>
        ''' 宛先グループをV40V42に変換するファンクション
        ''' </summary>
        ''' <param name="source">ソースオブジェクト</param>
        ''' <returns>変換されたオブジェクト</returns>
        ''' <remarks>(UnityToUnityVer5.0.doc参照)</remarks>
        Public Shared Function Convert(ByVal source As DataObjectV50.Device.Address.CGroupAbbr) As DataObjectV40.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV40.Device.Address.CGroupAbbr
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list is built rather than sharing the source's, and each member number is
            ' appended in order; an empty source list gives an empty V40 list.
            dest.AbbrNoList = New DataObjectV40.Device.Address.Parameter.CAbbrNoList
            For Each listitem As String In source.AbbrNoList
                dest.AbbrNoList.Add(listitem)
            Next
            dest.Model = source.Model
            ' Unlike CAbbr.ConvertItem, all three referral licence fields are copied from the
            ' source here. These writes rely on dest.ReferLicence being non-null after
            ' SetDefault(True).
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)


            Return dest
        End Function

    End Class
End Namespace
