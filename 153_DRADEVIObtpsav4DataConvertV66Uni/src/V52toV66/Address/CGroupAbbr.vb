' Converts V52 group-abbreviation entries and lists into V66 ones. Each member is copied
' explicitly onto a default-initialised object, and EditFlag is mapped through
' CCommon.GetEditFlag; the list overload converts every entry in source order.
Option Strict On
Imports V52 = DRADEVIO.bt.psa.v4.DataObjectV52
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V52toV66.Common

Namespace V52toV66.Address
Public Class CGroupAbbr


    Public Shared Function Convert(ByVal sourceList As V52.Device.Address.CGroupAbbrCollection) As V66.Device.Address.CGroupAbbrCollection

        '戻り値
        Dim cReturnList As New V66.Device.Address.CGroupAbbrCollection

        For Each CSource As V52.Device.Address.CGroupAbbr In sourceList
            cReturnList.Add(Convert(CSource))
        Next

        Return cReturnList

    End Function

    Public Shared Function Convert(ByVal source As V52.Device.Address.CGroupAbbr) As V66.Device.Address.CGroupAbbr
        Dim dest As New V66.Device.Address.CGroupAbbr

        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup

        ' A new CAbbrNoList is built and filled item by item, so the V66 list holds the same
        ' numbers in the same order as a separate list object.
        dest.AbbrNoList = New V66.Device.Address.Parameter.CAbbrNoList

        Dim s As String
        For Each s In source.AbbrNoList
            dest.AbbrNoList.Add(s)
        Next

        dest.Model = source.Model
        ' Unlike CAbbr.ConvertItem, all three licence values are copied from the source, into the
        ' ReferLicence object that dest already holds.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

End Class
End Namespace
