' Copies group-abbreviation entries into new objects of the same type, one entry or a whole list
' at a time. Each copy starts from SetDefault(True), takes the number, name, send group, number
' list and model, and gets its edit flag through GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV521

Namespace V52toV422.Address
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As Device.Address.CGroupAbbrCollection) _
                                                         As Device.Address.CGroupAbbrCollection

            Dim destList As Device.Address.CGroupAbbrCollection = New Device.Address.CGroupAbbrCollection()

            For Each src As Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(src))
            Next

            Return (destList)

        End Function

        Public Shared Function Convert(ByVal source As Device.Address.CGroupAbbr) _
                                                       As Device.Address.CGroupAbbr


            Dim dest As Device.Address.CGroupAbbr = New Device.Address.CGroupAbbr

            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A fresh list is built so the copy never shares the source's list object; an empty
            ' source list gives an empty list.
            dest.AbbrNoList = New Device.Address.Parameter.CAbbrNoList()
            For Each str As String In source.AbbrNoList
                dest.AbbrNoList.Add(str)
            Next
            dest.Model = source.Model

            '編集フラグの変換
            dest.EditFlag = UnityToUnity.V52toV422.Common.CCommon.GetEditFlag(source.EditFlag)

            Return (dest)

        End Function

    End Class

End Namespace
