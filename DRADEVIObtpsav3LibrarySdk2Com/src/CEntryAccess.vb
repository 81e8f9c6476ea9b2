Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

''' <summary>
''' What the accesses to a device's numbered entries (one-touch entries, users, tracks) share: the
''' list read a page at a time, and the write of one entry as its edit flag asks (set or delete).
''' </summary>
Public MustInherit Class CEntryAccess
    Inherits CBulkCopyAccess

    Private Const PAGE_LENGTH As Integer = 100

    Protected Sub New(ByVal logFolder As String)
        MyBase.New(logFolder)
    End Sub

    ''' <summary>
    ''' RunAccess over the network TypeOfOperation names; the outcome holds for both networks of the
    ''' device when the access went over its second one.
    ''' </summary>
    Protected Function RunOnNetwork(ByVal title As String, ByVal withLock As Boolean, ByVal steps As Func(Of Boolean)) As Boolean
        Dim success As Boolean = RunAccess(title, withLock, steps)
        ResultVLAN = success AndAlso (TypeOfOperation = CDevice.VLANCase.Sub OrElse TypeOfOperation = CDevice.VLANCase.Both)
        Return success
    End Function

    ''' <summary>
    ''' Reads the list of AppReqGet&lt;family&gt; a page at a time and hands each entryName element that
    ''' has a keyName to take; conditionFields go into the &lt;condition&gt; element before its ObtainCondition.
    ''' </summary>
    Protected Function ReadList(ByVal family As String, ByVal condition As String, ByVal conditionFields As String, ByVal entryName As String, ByVal keyName As String, ByVal take As Action(Of XmlNode)) As Boolean
        Dim start As Integer = 1
        Do
            Dim reply As XmlDocument = Send("AppReqGet" & family, String.Format( _
                "<AppReqGet{0}><OperatorInfo><AuthKey>{1}</AuthKey></OperatorInfo><{2}>{3}<ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{4}</Start><Length>{5}</Length></OffsetRange></ObtainCondition></{2}></AppReqGet{0}>", _
                family, m_AuthKey, condition, conditionFields, start, PAGE_LENGTH))
            If reply Is Nothing Then Return False
            Dim entries As XmlNodeList = reply.SelectNodes("//*[local-name()='" & entryName & "'][*[local-name()='" & keyName & "']]")
            For Each entry As XmlNode In entries
                take(entry)
            Next
            If entries.Count < PAGE_LENGTH Then Return True
            start += PAGE_LENGTH
        Loop
    End Function

    ''' <summary>The registered one-touch entries, a page at a time.</summary>
    Protected Function ReadAbbrs(ByVal abbrs As CAbbrCollection) As Boolean
        Return ReadList("Abbr", "AbbrListCondition", "", "Abbr", "AbbrNo", _
            Sub(entry)
                Dim abbr As New CAbbr
                FromXml(entry, abbr)
                abbr.EditFlag = CEnumDefine.EEditFlag.Registered
                abbrs.Add(abbr)
            End Sub)
    End Function

    ''' <summary>
    ''' Reads the device's authentication device (a card reader or a biometric reader: the AuthDevice
    ''' item of AppReqGetDevicePermanentSetting) into setting; a device that keeps none
    ''' (GeneralNotSupported) leaves it as it is.
    ''' </summary>
    Protected Function ReadAuthDevice(ByVal setting As Device.AdminSetting.Permanent.CAuthDeviceSetting) As Boolean
        Dim reply As XmlDocument = Send("AppReqGetDevicePermanentSetting", String.Format( _
            "<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>AuthDevice</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey))
        If reply Is Nothing Then Return m_ErrorDetails = "GeneralNotSupported"
        Dim node As XmlNode = reply.SelectSingleNode("//*[local-name()='AuthDevice']")
        If node IsNot Nothing Then FromXml(node, setting)
        Return True
    End Function

    ''' <summary>Sets one entry on the locked device; auto lets the device number a new one.</summary>
    Protected Function SetEntry(ByVal family As String, ByVal entryXml As String, Optional ByVal auto As Boolean = False) As Boolean
        Return Send("AppReqSet" & family, String.Format( _
            "<AppReqSet{0}><OperatorInfo><AuthKey>{1}</AuthKey></OperatorInfo><CreateCondition><Auto>{4}</Auto><OverWrite>true</OverWrite></CreateCondition><LockKey>{2}</LockKey>{3}</AppReqSet{0}>", _
            family, m_AuthKey, m_LockKey, entryXml, auto.ToString().ToLower())) IsNot Nothing
    End Function

    ''' <summary>Deletes the entry whose keyName is key from the locked device.</summary>
    Protected Function DeleteEntry(ByVal family As String, ByVal keyName As String, ByVal key As String) As Boolean
        Return Send("AppReqDelete" & family, String.Format( _
            "<AppReqDelete{0}><OperatorInfo><AuthKey>{1}</AuthKey></OperatorInfo><LockKey>{2}</LockKey><AllItem>false</AllItem><{3}>{4}</{3}></AppReqDelete{0}>", _
            family, m_AuthKey, m_LockKey, keyName, Escape(key))) IsNot Nothing
    End Function

    ''' <summary>
    ''' Writes one entry of the maintenance wizards as its edit flag asks: a deleted one is deleted
    ''' by its key (AppReqDelete&lt;deleteFamily&gt;), an added or changed one is set as an entryName
    ''' element (AppReqSet&lt;family&gt;; one without a key is numbered by the device; 004 marks the entries
    ''' it adds to a device Insert, the address entries it copies to a device Wizard_Updated, and the synced
    ''' tracks a device lacks NewOrForceUpdate), any other
    ''' (unchanged, not registered) is left.
    ''' </summary>
    Protected Function WriteEntry(ByVal flag As CEnumDefine.EEditFlag, ByVal family As String, ByVal deleteFamily As String, ByVal entryName As String, ByVal keyName As String, ByVal key As String, ByVal entry As Object) As Boolean
        Select Case flag
            Case CEnumDefine.EEditFlag.Delete, CEnumDefine.EEditFlag.Deleted
                Return DeleteEntry(deleteFamily, keyName, key)
            Case CEnumDefine.EEditFlag.Append, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modify, CEnumDefine.EEditFlag.Modified, _
                 CEnumDefine.EEditFlag.Update, CEnumDefine.EEditFlag.Write, CEnumDefine.EEditFlag.Edited, CEnumDefine.EEditFlag.Insert, CEnumDefine.EEditFlag.Wizard_Updated, _
                 CEnumDefine.EEditFlag.NewOrForceUpdate
                Return SetEntry(family, ToXml(entryName, entry), String.IsNullOrEmpty(key))
            Case Else
                Return True
        End Select
    End Function

End Class
