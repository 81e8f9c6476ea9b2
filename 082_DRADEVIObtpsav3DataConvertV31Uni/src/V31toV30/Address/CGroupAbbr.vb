' Converts V31 group abbreviated-address entries to V30 ones, singly or for a whole collection.
' Each field is copied explicitly onto a V30 object first initialised with SetDefault(True), and
' EditFlag is mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports Obj = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports Obj30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Common

Namespace V31toV30.Address
    Public Class CGroupAbbr

        ''' <summary>
        ''' Every entry is converted, so the result keeps the source's count and order.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As Obj.CGroupAbbrCollection) As Obj30.CGroupAbbrCollection

            Dim result As New Obj30.CGroupAbbrCollection

            For Each source As Obj.CGroupAbbr In sourceList

                result.Add(Convert(source))

            Next

            Return result

        End Function
        Public Shared Function Convert(ByVal source As Obj.CGroupAbbr) As Obj30.CGroupAbbr

            Dim dest As New Obj30.CGroupAbbr
            dest.SetDefault(True)

            With dest

                .GroupAbbrNo = source.GroupAbbrNo
                .Name = source.Name
                .SendGroup = source.SendGroup

                ' A new list is built and each abbreviation number is copied in source order, so
                ' the V30 object does not share the V31 list.
                .AbbrNoList = New Obj30.Parameter.CAbbrNoList
                For Each i As String In source.AbbrNoList
                    .AbbrNoList.Add(i)
                Next

                .Model = source.Model

                .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With
            Return dest
        End Function
    End Class

End Namespace
