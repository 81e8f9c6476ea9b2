' Converts V5211 group address entries to V421 ones, in the same order, into a new collection.
' Each entry starts from SetDefault(True), takes its number, name, send group and model, and gets
' its edit flag mapped by GetEditFlag.
Namespace v5211toV421.Address

    Public Class CGroupAbbr

#Region "リストの変換"
        Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CGroupAbbrCollection) As DataObjectV421.Device.Address.CGroupAbbrCollection

            Dim destList As New DataObjectV421.Device.Address.CGroupAbbrCollection

            For Each source As DataObjectV5211.Device.Address.CGroupAbbr In sourceList
                destList.Add(CGroupAbbr.Convert(source))
            Next

            Convert = destList

        End Function
#End Region

#Region "個別関数"

        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CGroupAbbr) As DataObjectV421.Device.Address.CGroupAbbr

            Dim ret As New DataObjectV421.Device.Address.CGroupAbbr

            ret.SetDefault(True)

            ret.GroupAbbrNo = source.GroupAbbrNo
            ret.Name = source.Name
            ret.SendGroup = source.SendGroup

            ' A new list is built and filled in source order, so the V421 entry never holds the
            ' source's list object.
            ret.AbbrNoList = New DataObjectV421.Device.Address.Parameter.CAbbrNoList
            Dim strAbbrNo As String
            For Each strAbbrNo In source.AbbrNoList
                ret.AbbrNoList.Add(strAbbrNo)
            Next

            ret.Model = source.Model

            ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Convert = ret

        End Function


#End Region

    End Class
End Namespace
