' Converts V611 group abbreviation entries to their V74 form, either one at a time or as a whole
' collection. The collection overload builds a new list and runs the item overload on each entry
' in order. The result therefore has the same count and order as the input.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V611toV74.Common

Namespace V611toV74.Address
    Public Class CGroupAbbr

        Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbrCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbrCollection

            For Each source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return (destList)
        End Function

        Public Overloads Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr
            ' SetDefault(True) runs first, so any V74 property not assigned below keeps the value
            ' SetDefault gave it.
            dest.SetDefault(True)

            '短縮番号
            dest.GroupAbbrNo = source.GroupAbbrNo
            '名前
            dest.Name = source.Name
            '送信可能区分
            dest.SendGroup = source.SendGroup

            ' A fresh list is filled with the same strings, so the V74 entry does not share the
            ' V611 list.
            dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter.CAbbrNoList
            For Each source2 As String In source.AbbrNoList
                dest.AbbrNoList.Add(source2)
            Next
            '仕向地
            dest.Model = source.Model
            ' ReferLicence is written field by field on the object dest already holds, unlike
            ' AbbrNoList, which is replaced with a new list.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            '編集フラグ
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return (dest)
        End Function

    End Class
End Namespace
