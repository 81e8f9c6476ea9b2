' Converts CGroupAbbr data from the V422 object model into the V53 one. The collection overload
' creates an empty V53 collection and passes each source entry, in order, to the single-item
' overload. The item overload starts from a V53 object reset by SetDefault(True) and copies its
' fields one by one. It also rebuilds the number list as a new list and maps the edit flag through
' CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV53.Common

Namespace V422toV53.Address
    ''' <summary>
    ''' CGroupAbbrオブジェクトをコンバートする
    ''' </summary>
    Public Class CGroupAbbr

        ''' <summary>
        ''' CGroupAbbrCollectionのコンバート
        ''' </summary>
        ''' <param name="sourceList">変換元のオブジェクト</param>
        ''' <returns>変換後のオブジェクト</returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV422.Device.Address.CGroupAbbrCollection) As DataObjectV53.Device.Address.CGroupAbbrCollection
            Dim destList As New DataObjectV53.Device.Address.CGroupAbbrCollection

            For Each source As DataObjectV422.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' CGroupAbbrのコンバート
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <returns>変換後のオブジェクト</returns>
        Public Shared Function Convert(ByVal source As DataObjectV422.Device.Address.CGroupAbbr) As DataObjectV53.Device.Address.CGroupAbbr
            Dim dest = New DataObjectV53.Device.Address.CGroupAbbr
            ' Defaults are set before copying, so any V53 member not assigned below keeps the
            ' value SetDefault(True) gives it.
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new list is filled string by string, so dest does not hold the source list object;
            ' an empty source list yields an empty list.
            dest.AbbrNoList = New DataObjectV53.Device.Address.Parameter.CAbbrNoList
            For Each item As String In source.AbbrNoList
                dest.AbbrNoList.Add(item)
            Next

            dest.Model = source.Model

            'ExceptionLevelの追加
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
