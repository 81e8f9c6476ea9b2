Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

''' <summary>
''' Writes a bulk copy's data (TargetDevice.DeviceData, made from the source device) to one
''' destination device, locked for the write: the address book's registered one-touch and group
''' entries, each replacing the destination's entry of the same number. A device that another job
''' has locked is not written.
''' </summary>
Public Class CBulkCopyWrite
    Inherits CEntryAccess

    Private ReadOnly m_Source As CDevice
    Private ReadOnly m_Authentication As Boolean
    Private ReadOnly m_AddressBook As Boolean
    Private ReadOnly m_Administrator As Boolean
    Private ReadOnly m_CustomAll As Boolean

    Public Sub New(ByVal source As CDevice, ByVal logFolder As String, ByVal authentication As Boolean, ByVal addressBook As Boolean, ByVal administrator As Boolean, ByVal customAll As Boolean, ByVal vlanCase As CDevice.VLANCase)
        MyBase.New(logFolder)
        m_Source = source
        m_Authentication = authentication
        m_AddressBook = addressBook
        m_Administrator = administrator
        m_CustomAll = customAll
        TypeOfOperation = vlanCase
    End Sub

    Public Overrides Function Execute() As Boolean
        Return RunOnNetwork("BulkCopyWrite", True, AddressOf WriteDevice)
    End Function

    Private Function WriteDevice() As Boolean
        If Not m_AddressBook Then Return True
        For Each abbr As CAbbr In TargetDevice.DeviceData.Address.AbbrCollection
            If IsEntry(abbr.AbbrNo, abbr.EditFlag) AndAlso Not SetEntry("Abbr", ToXml("Abbr", abbr)) Then Return False
        Next
        For Each group As CGroupAbbr In TargetDevice.DeviceData.Address.GroupAbbrCollection
            If IsEntry(group.GroupAbbrNo, group.EditFlag) AndAlso Not SetEntry("GroupAbbr", ToXml("GroupAbbr", group)) Then Return False
        Next
        Return True
    End Function

    ''' <summary>A numbered entry that the device holds (not an empty slot, not deleted).</summary>
    Private Shared Function IsEntry(ByVal number As String, ByVal flag As CEnumDefine.EEditFlag) As Boolean
        Return Not String.IsNullOrEmpty(number) AndAlso flag <> CEnumDefine.EEditFlag.NotRegistered AndAlso flag <> CEnumDefine.EEditFlag.Deleted
    End Function

End Class
