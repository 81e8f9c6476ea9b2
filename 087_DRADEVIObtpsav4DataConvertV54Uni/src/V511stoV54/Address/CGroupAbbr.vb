Option Explicit On
Option Strict On
Imports DRADEVIO.BT.psa.v4.DataConvertV54.UnityToUnity.V511stoV54.Common

Imports DRADEVIO.BT.psa.v4.DataObjectV54
Imports DRADEVIO.BT.psa.v4.DataObjectV511s

Namespace V511stoV54.Address
    ''' <summary>
    ''' Class Name  : Device.Address.CGroupAbbr
    ''' Function    : This class is used to convert data
    ''' Date        : 20080911
    ''' </summary>
    Public Class CGroupAbbr
        '--------------------------------------------------------------------------------
        '   Method Name : Convert()
        '   Function    : This method is used to convert list
        '   Argument    : ByVal sourceList As DataObjectV511s.Device.Address.CGroupAbbrCollection
        '   Return      : DataObjectV54.Device.Address.CGroupAbbrCollection
        '   Date        : 2008.09.11
        '--------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV511s.Device.Address.CGroupAbbrCollection) As _
            DataObjectV54.Device.Address.CGroupAbbrCollection
            Dim dest As New DataObjectV54.Device.Address.CGroupAbbrCollection
            Dim ele As DataObjectV511s.Device.Address.CGroupAbbr
            For Each ele In sourceList
                dest.Add(Convert(ele))
            Next
            Return dest
        End Function
        '--------------------------------------------------------------------------------
        '   Method Name : Convert()
        '   Function    : This method is used to convert item
        '   Argument    : ByVal source As DataObjectV511s.Device.Address.CGroupAbbr
        '   Return      : DataObjectV54.Device.Address.CGroupAbbr
        '   Date        : 2008.09.11
        '--------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal source As DataObjectV511s.Device.Address.CGroupAbbr) As DataObjectV54.Device.Address.CGroupAbbr
            ' Defaults come first, then explicit copies. Any property not assigned here keeps the
            ' value SetDefault gave it.
            Dim dest As New DataObjectV54.Device.Address.CGroupAbbr
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list is built instead of reusing the source's. Entries are copied in order,
            ' and duplicates are kept.
            dest.AbbrNoList = New DataObjectV54.Device.Address.Parameter.CAbbrNoList
            Dim item As String
            For Each item In source.AbbrNoList
                dest.AbbrNoList.Add(item)
            Next
            dest.Model = source.Model
            ' All three ReferLicence values come from the source, unlike CAbbr.ConvertItem, which
            ' fixes UseReferLicence and ReferGroupNo.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
