' Stand-in (stubs/): the data and rules of a stand-in OpenAPI device, for the SdkLibs to talk to
' where no printer can be had. Not a device's firmware: it keeps what it is sent and answers from it.
'
' The first state comes from a data file (device.xml beside the program). /Device/Items holds one
' element per message family (AppReqGet<F>, AppReqSet<F> or AppReqCreate<F>, AppReqDelete<F>,
' AppReqClear<F>; a Get of a list's Wrap name, AppReqGetUserBoxList, reads that list):
'   - a setting family holds <Item Name="<RequestItem>"> elements: a Set stores its payload under
'     the RequestItem it names ("" without one), in the kept setting's own shape, keeping the fields
'     of the kept setting it leaves out (a Set of one entry's fields, its key among them, changes
'     that entry of the setting's list that has Key and List attributes); a Get returns what is
'     stored for each RequestItem;
'   - a list family (attributes List = the entry's element, Key = its key element) holds entries:
'     a Set adds or replaces entries by key (found by its name, in any namespace) and answers their
'     keys (with CreateCondition/Auto it
'     numbers them itself), a Get returns them filtered by its *ListCondition and
'     paged by OffsetRange Start (1-based) and Length (a condition field "All" selects every kind;
'     an ObtainCondition of Type SpecifiedNo selects the entry whose key is its SpecifiedNo),
'     a Delete removes one by key or all (AllItem), a Clear sets the Count elements of one or all
'     to 0; a message whose family has no element of its own uses the family whose List it names;
'     with a Wrap attribute a Get returns them inside that element (OpenAPI 1.0's AbbrList).
'     a Set of <F>List (AppReqSetAbbrList) adds the entries of its list element to family <F>,
'     one that sends an entry's fields, its key among them, without the entry (AppReqSetGroupAbbr)
'     sets that entry;
'   - a Set that sends one entry's fields without the entry (AppReqSetProgramPageName) changes that
'     entry of the setting's list whose element has a Key attribute;
'     with a Max attribute the list takes no entry beyond that many, as a full device refuses it;
' A request whose NetworkType is NW2 (the device's second network, VLAN) uses the families of
' /Device/ItemsNW2; a family that it does not hold is the device's, the same for both networks.
' A Set that carries a file stores the file with its payload; a Get of the same family whose
' fields all match those of a stored file returns the payload and the file.
' Login checks the administrator password of the data file, and so does ConfirmAdmin (OpenAPI
' 1.0) by its Password element (ConfirmConnect, which the SdkLibs send first, is answered for
' the OpenAPI user, which this device has none of); Login hands out an
' auth key that every later request with OperatorInfo/AuthKey must carry; EnterDeviceLock hands
' out the lock key that a request's LockKey must match. SetPackageData keeps the uploaded package;
' with StartFlag On and ReportInfo Enable On the kept packages are reported to the PC
' (DevRptSetPackageDataStatus and DevRptSetPackageDataResult each, then a Result with FileID 9999).
' ChangeUserBoxOwner gives a kept box (by its BoxID) the owner it names. A user of UserType Public sent
' without its number (as the SdkLibs send the public user) changes the kept public user. A user sent
' with TargetTrackType TrackName is linked to the track of that name (its TrackID), and a track set
' under a new name gives it to the users linked to it.

Imports System.Text.RegularExpressions

''' <summary>
''' What the device answers: the reply's content, or a fault; a file to send back; reports for the PC.
''' </summary>
Public Class DeviceReply
    Public ReadOnly Content As New List(Of XmlNode)
    ''' <summary>Nothing for an ack, else the fault's ErrorDetails.</summary>
    Public ErrorDetails As String
    Public ErrorDescription As String
    Public Attachment As Byte()
    Public ReportAddress As String
    Public ReportPort As Integer
    ''' <summary>DevRpt messages (unqualified) to send to ReportAddress:ReportPort after the reply.</summary>
    Public ReadOnly Reports As New List(Of XmlElement)
End Class

Public Class DeviceState

    Public Const PasswordMismatch As String = "OpenApiPasswordMismatch"
    Public Const AuthKeyMismatch As String = "GeneralAuthKeyMismatch"
    Public Const LockKeyMismatch As String = "GeneralLockKeyMismatch"
    Public Const DeviceLocked As String = "GeneralDeviceLocked"
    Public Const NotSupported As String = "GeneralNotSupported"
    Public Const NotFound As String = "GeneralNotFound"
    Public Const ListFull As String = "GeneralOverMaxNumber"
    Private Const FILEID_LAST As String = "9999"

    ''' <summary>Request elements that steer a request and are not stored.</summary>
    Private Shared ReadOnly ControlElements As String() = {"OperatorInfo", "LockKey", "RequestItem", "CreateCondition", "BackUp", "BackUpPassword", "AllItem", "NetworkType"}
    ''' <summary>List condition elements that are not entry fields.</summary>
    Private Shared ReadOnly ConditionControls As String() = {"ObtainCondition", "BackUp", "BackUpPassword", "SearchKey", "WellUse"}

    Private ReadOnly m_Lock As New Object
    Private ReadOnly m_Data As New XmlDocument
    Private ReadOnly m_Items As XmlElement
    Private ReadOnly m_ItemsNW2 As XmlElement
    Private ReadOnly m_Sessions As New HashSet(Of String)
    Private m_LockKey As String
    Private ReadOnly m_Files As New List(Of StoredFile)
    Private ReadOnly m_Packages As New List(Of StoredFile)

    Private Class StoredFile
        Public Family As String
        Public Payload As List(Of XmlElement)
        Public Data As Byte()
    End Class

    Public Sub New(ByVal dataFile As String)
        m_Data.Load(dataFile)
        m_Items = CType(m_Data.SelectSingleNode("/Device/Items"), XmlElement)
        m_ItemsNW2 = CType(m_Data.SelectSingleNode("/Device/ItemsNW2"), XmlElement)
    End Sub

    ''' <summary>The families that answer a message: the second network's for NW2, where they hold the family (a list Set's family without its List).</summary>
    Private Function ItemsOf(ByVal family As String, ByVal message As XmlElement) As XmlElement
        Dim entry As String = If(family.EndsWith("List"), family.Substring(0, family.Length - 4), family)
        If m_ItemsNW2 IsNot Nothing AndAlso message.SelectSingleNode(".//*[local-name()='NetworkType']")?.InnerText = "NW2" _
           AndAlso m_ItemsNW2.SelectSingleNode("*[local-name()='" & family & "' or local-name()='" & entry & "' or @Wrap='" & family & "' or @List='" & family & "']") IsNot Nothing Then
            Return m_ItemsNW2
        End If
        Return m_Items
    End Function

    Private ReadOnly Property AdminPassword As String
        Get
            Return m_Data.SelectSingleNode("/Device/AdminPassword").InnerText
        End Get
    End Property

    ''' <summary>
    ''' The device description (/Device/Description's element) with PortNo set to port.
    ''' </summary>
    Public Function GetDescription(ByVal port As Integer) As XmlDocument
        Dim doc As New XmlDocument
        SyncLock m_Lock
            doc.AppendChild(doc.ImportNode(m_Data.SelectSingleNode("/Device/Description/*"), True))
        End SyncLock
        For Each node As XmlNode In doc.SelectNodes("//*[local-name()='OpenApiConfiguration']/*[local-name()='PortNo']")
            node.InnerText = port.ToString()
        Next
        Return doc
    End Function

    ''' <summary>
    ''' Answers one request message (the SOAP body's element) and the file sent with it, if any.
    ''' </summary>
    Public Function Handle(ByVal message As XmlElement, ByVal attachment As Byte()) As DeviceReply
        SyncLock m_Lock
            Dim name As String = message.LocalName
            Dim operatorInfo As XmlNode = message.SelectSingleNode("OperatorInfo")
            If operatorInfo IsNot Nothing AndAlso operatorInfo.SelectSingleNode("Password") Is Nothing _
               AndAlso Not m_Sessions.Contains(TextOf(operatorInfo, "AuthKey")) Then
                Return Fault(AuthKeyMismatch, "No session has this auth key.")
            End If
            Dim lockKey As String = TextOf(message, "LockKey")
            If lockKey <> "" AndAlso lockKey <> m_LockKey Then
                Return Fault(LockKeyMismatch, "The device is not locked with this lock key.")
            End If

            Dim reply As New DeviceReply
            Select Case name
                Case "AppReqConfirmConnect"
                    ' Its PasswordMismatch is the OpenAPI user's (the request header's), which the
                    ' SdkLibs ask again in FCommunicationSetting; this device has no OpenAPI user. The
                    ' administrator's password is checked at the login, which asks it again.
                Case "AppReqLogin"
                    If TextOf(operatorInfo, "UserType") <> "Admin" OrElse TextOf(operatorInfo, "Password") <> AdminPassword Then
                        Return Fault(PasswordMismatch, "The administrator password does not match.")
                    End If
                    Dim key As String = Guid.NewGuid().ToString("N")
                    m_Sessions.Add(key)
                    reply.Content.Add(MakeElement("AuthKey", key))
                Case "AppReqConfirmAdmin"
                    If TextOf(message, "Password") <> AdminPassword Then
                        Return Fault(PasswordMismatch, "The administrator password does not match.")
                    End If
                Case "AppReqLogout"
                    m_Sessions.Remove(TextOf(operatorInfo, "AuthKey"))
                Case "AppReqDisconnect"
                Case "AppReqEnterDeviceLock"
                    If m_LockKey IsNot Nothing Then
                        Return Fault(DeviceLocked, "The device is locked.")
                    End If
                    m_LockKey = Guid.NewGuid().ToString("N")
                    reply.Content.Add(MakeElement("LockKey", m_LockKey))
                Case "AppReqExitDeviceLock"
                    If m_LockKey Is Nothing OrElse lockKey <> m_LockKey Then
                        Return Fault(LockKeyMismatch, "The device is not locked with this lock key.")
                    End If
                    m_LockKey = Nothing
                Case "AppReqReboot"
                    m_Sessions.Clear()
                    m_LockKey = Nothing
                Case "AppReqSetPackageData"
                    SetPackageData(message, attachment, reply)
                Case "AppReqChangeUserBoxOwner"
                    Return ChangeBoxOwner(message)
                Case Else
                    Dim m As Match = Regex.Match(name, "^AppReq(Get|Set|Create|Delete|Clear)(.+)$")
                    If Not m.Success Then
                        Return Fault(NotSupported, name & " is not supported.")
                    End If
                    Select Case m.Groups(1).Value
                        Case "Get"
                            Return GetData(m.Groups(2).Value, message)
                        Case "Set", "Create"
                            Return SetData(m.Groups(2).Value, message, attachment)
                        Case "Clear"
                            Return ClearData(m.Groups(2).Value, message)
                        Case Else
                            Return DeleteData(m.Groups(2).Value, message)
                    End Select
            End Select
            Return reply
        End SyncLock
    End Function

    Private Function GetData(ByVal family As String, ByVal message As XmlElement) As DeviceReply
        Dim reply As New DeviceReply
        Dim fields As List(Of XmlElement) = PayloadOf(message)
        For i As Integer = m_Files.Count - 1 To 0 Step -1
            ' The latest file whose fields hold all of the request's.
            If m_Files(i).Family = family AndAlso Matches(m_Files(i).Payload, fields) Then
                For Each field As XmlElement In m_Files(i).Payload
                    reply.Content.Add(field.CloneNode(True))
                Next
                reply.Attachment = m_Files(i).Data
                Return reply
            End If
        Next

        Dim items As XmlElement = ItemsOf(family, message)
        Dim group As XmlElement = items.Item(family)
        If group Is Nothing Then
            group = CType(items.SelectSingleNode("*[@Wrap='" & family & "']"), XmlElement)
        End If
        If group Is Nothing Then
            Return Fault(NotSupported, family & " is not kept by this device.")
        End If
        If group.HasAttribute("List") Then
            Dim condition As XmlNode = message.SelectSingleNode("*[substring(local-name(), string-length(local-name()) - 12) = 'ListCondition']")
            Dim entries As New List(Of XmlNode)
            For Each entry As XmlNode In group.SelectNodes(group.GetAttribute("List"))
                If condition Is Nothing OrElse MatchesCondition(entry, condition) Then
                    entries.Add(entry)
                End If
            Next
            Dim start As Integer = 1
            Dim length As Integer = entries.Count
            If condition IsNot Nothing AndAlso condition.SelectSingleNode("ObtainCondition/OffsetRange") IsNot Nothing Then
                start = Integer.Parse(TextOf(condition, "ObtainCondition/OffsetRange/Start"))
                length = Integer.Parse(TextOf(condition, "ObtainCondition/OffsetRange/Length"))
            End If
            If condition IsNot Nothing AndAlso TextOf(condition, "ObtainCondition/Type") = "SpecifiedNo" Then
                ' A request for one numbered entry gets that entry alone.
                entries = entries.FindAll(Function(e) TextOf(e, group.GetAttribute("Key")) = TextOf(condition, "ObtainCondition/SpecifiedNo"))
                length = entries.Count
            End If
            Dim list As XmlNode = Nothing
            If group.HasAttribute("Wrap") Then
                list = m_Data.CreateElement(group.GetAttribute("Wrap"))
                reply.Content.Add(list)
            End If
            For i As Integer = Math.Max(start, 1) - 1 To Math.Min(start - 1 + length, entries.Count) - 1
                If list Is Nothing Then
                    reply.Content.Add(entries(i).CloneNode(True))
                Else
                    list.AppendChild(entries(i).CloneNode(True))
                End If
            Next
            Return reply
        End If

        Dim requested As New List(Of String)
        For Each item As XmlNode In message.SelectNodes("RequestItem")
            requested.Add(item.InnerText)
        Next
        If requested.Count = 0 Then requested.Add("")
        For Each itemName As String In requested
            Dim stored As XmlElement = FindItem(group, itemName)
            If stored Is Nothing Then
                Return Fault(NotSupported, family & " " & itemName & " is not kept by this device.")
            End If
            For Each child As XmlNode In stored.ChildNodes
                reply.Content.Add(child.CloneNode(True))
            Next
        Next
        Return reply
    End Function

    Private Function SetData(ByVal family As String, ByVal message As XmlElement, ByVal attachment As Byte()) As DeviceReply
        Dim payload As List(Of XmlElement) = PayloadOf(message)
        If attachment IsNot Nothing Then
            m_Files.RemoveAll(Function(f) f.Family = family AndAlso Matches(payload, f.Payload))
            m_Files.Add(New StoredFile With {.Family = family, .Payload = Import(payload), .Data = attachment})
            Return New DeviceReply
        End If

        Dim items As XmlElement = ItemsOf(family, message)
        Dim group As XmlElement = items.Item(family)
        If group Is Nothing AndAlso family.EndsWith("List") Then
            group = items.Item(family.Substring(0, family.Length - 4))
            For Each list As XmlElement In payload.ToArray()
                For Each child As XmlNode In list.ChildNodes
                    If child.NodeType = XmlNodeType.Element Then payload.Add(CType(child, XmlElement))
                Next
            Next
        End If
        If group Is Nothing Then
            group = CType(items.SelectSingleNode("*[@List='" & family & "']"), XmlElement)
        End If
        If group Is Nothing Then
            Return Fault(NotSupported, family & " is not kept by this device.")
        End If
        If group.HasAttribute("List") Then
            Dim keyName As String = group.GetAttribute("Key")
            If Not payload.Exists(Function(f) f.LocalName = group.GetAttribute("List")) AndAlso payload.Exists(Function(f) f.LocalName = keyName) Then
                ' A Set that sends one entry's fields without the entry (AppReqSetGroupAbbr) is that entry.
                Dim sentEntry As XmlElement = message.OwnerDocument.CreateElement(group.GetAttribute("List"))
                payload.ForEach(Sub(f) sentEntry.AppendChild(f.CloneNode(True)))
                payload = New List(Of XmlElement) From {sentEntry}
            End If
            Dim reply As New DeviceReply
            For Each entry As XmlElement In payload
                If entry.LocalName <> group.GetAttribute("List") Then Continue For
                Dim copy As XmlNode = Import(entry)
                If TextOf(message, "CreateCondition/Auto") = "true" Then
                    ' The device numbers the new entry: one above the highest number it keeps.
                    Dim number As Integer = 0
                    For Each kept As XmlNode In group.SelectNodes(group.GetAttribute("List"))
                        number = Math.Max(number, CInt(Val(TextOf(kept, keyName))))
                    Next
                    Dim key As XmlNode = copy.SelectSingleNode("*[local-name()='" & keyName & "']")
                    If key Is Nothing Then key = copy.AppendChild(m_Data.CreateElement(keyName))
                    key.InnerText = (number + 1).ToString()
                ElseIf TextOf(copy, keyName) = "" AndAlso TextOf(copy, "UserType") = "Public" Then
                    ' The public user, which the SdkLibs send without its number: the device's one
                    ' public user takes what is sent, under its own number.
                    Dim kept As XmlNode = group.SelectNodes(group.GetAttribute("List")).Cast(Of XmlNode)().FirstOrDefault(Function(e) TextOf(e, "UserType") = "Public")
                    If kept IsNot Nothing Then
                        Dim key As XmlNode = copy.SelectSingleNode("*[local-name()='" & keyName & "']")
                        If key Is Nothing Then key = copy.AppendChild(m_Data.CreateElement(keyName))
                        key.InnerText = TextOf(kept, keyName)
                    End If
                End If
                Dim track As XmlNode = m_Items.SelectNodes("*[@List='Track']/*").Cast(Of XmlNode)().FirstOrDefault(Function(t) TextOf(t, "TrackName") = TextOf(copy, "TrackName"))
                If TextOf(copy, "TargetTrackType") = "TrackName" AndAlso track IsNot Nothing Then
                    ' A user written by its track's name is linked to that track, by its number.
                    Dim trackId As XmlNode = If(copy.SelectSingleNode("*[local-name()='TrackID']"), copy.InsertBefore(m_Data.CreateElement("TrackID"), copy.SelectSingleNode("*[local-name()='TrackName']")))
                    trackId.InnerText = TextOf(track, "TrackID")
                End If
                reply.Content.Add(MakeElement(keyName, TextOf(copy, keyName)))
                Dim existing As XmlNode = FindEntry(group, keyName, TextOf(copy, keyName))
                If existing Is Nothing Then
                    If group.HasAttribute("Max") AndAlso group.SelectNodes(group.GetAttribute("List")).Count >= Integer.Parse(group.GetAttribute("Max")) Then
                        Return Fault(ListFull, family & " holds " & group.GetAttribute("Max") & " entries, the most it takes.")
                    End If
                    group.AppendChild(copy)
                Else
                    ' A user's or a track's unchanged password is not sent again (the SdkLibs leave it out): the device keeps it.
                    For Each name As String In {"Password", "TrackPassword"}
                        Dim password As XmlNode = existing.SelectSingleNode("*[local-name()='" & name & "']")
                        If password IsNot Nothing AndAlso copy.SelectSingleNode("*[local-name()='" & name & "']") Is Nothing Then
                            copy.InsertAfter(password.CloneNode(True), copy.SelectSingleNode("*[local-name()='" & If(name = "Password", "UserName", "EnableTrackPassword") & "']"))
                        End If
                    Next
                    group.ReplaceChild(copy, existing)
                End If
                If group.GetAttribute("List") = "Track" Then
                    ' The users linked to a track report it under its name as it now stands.
                    For Each userTrack As XmlNode In m_Data.SelectNodes("/Device/*/*[@List='AuthUserSetting']/*[*[local-name()='TrackID']='" & TextOf(copy, keyName) & "']/*[local-name()='TrackName']")
                        userTrack.InnerText = TextOf(copy, "TrackName")
                    Next
                End If
            Next
            Return reply
        End If

        Dim itemName As String = TextOf(message, "RequestItem")
        Dim stored As XmlElement = FindItem(group, itemName)
        If stored Is Nothing Then
            stored = m_Data.CreateElement("Item")
            stored.SetAttribute("Name", itemName)
            group.AppendChild(stored)
        End If
        For Each list As XmlElement In stored.SelectNodes("*[@Key and @List]")
            ' A Set that sends one entry's own fields (AppReqSetProgramPageName: Index, Name) changes
            ' the entry of that key in the setting's keyed list.
            If payload.Exists(Function(f) f.LocalName = list.GetAttribute("Key")) Then
                Dim entry As XmlElement = m_Data.CreateElement(list.GetAttribute("List"))
                Import(payload).ForEach(Sub(f) entry.AppendChild(f))
                SetFields(list, New List(Of XmlElement) From {entry}, 1)
                Return New DeviceReply
            End If
        Next
        SetFields(stored, Import(payload))
        Return New DeviceReply
    End Function

    ''' <summary>
    ''' A Set changes the fields it names; the fields of the kept setting that it leaves out stay
    ''' (in the setting and in its groups; deeper down a group sent is the whole group). A field the
    ''' setting keeps takes the value sent in the kept field's own shape, as a device answers in its
    ''' own names whatever namespaces the sender's serializer wrote (and the data file's copies of a
    ''' field in several namespaces all take it); a list, a field sent more than once, and a field the
    ''' setting does not keep are stored as sent (a list whose kept element has a Key attribute is
    ''' changed entry by entry).
    ''' </summary>
    Private Shared Sub SetFields(ByVal kept As XmlElement, ByVal sent As List(Of XmlElement), Optional ByVal level As Integer = 0)
        Dim key As String = kept.GetAttribute("Key")
        If kept.HasAttribute("Key") Then
            ' A list that the data file keys (Key="Week"): an entry sent changes the kept entry of
            ' its key or is added, the other entries stay (a Set sends the changed entries only).
            For Each entry As XmlElement In sent.Where(Function(f) f.SelectSingleNode("*[local-name()='" & key & "']") IsNot Nothing)
                Dim old As XmlElement = kept.ChildNodes.OfType(Of XmlElement)().FirstOrDefault(Function(k) k.LocalName = entry.LocalName AndAlso TextOf(k, key) = TextOf(entry, key))
                If old Is Nothing Then kept.AppendChild(entry) Else SetFields(old, entry.ChildNodes.OfType(Of XmlElement)().ToList(), level + 1)
            Next
            Return
        End If
        ' A Set that sends the fields of one entry without the entry (AppReqSetProgramPageName: Index
        ' and Name) changes the entry of that key in a keyed list the setting keeps.
        For Each list As XmlElement In kept.ChildNodes.OfType(Of XmlElement)().Where(Function(f) f.HasAttribute("Key")).ToList()
            Dim listKey As String = list.GetAttribute("Key")
            Dim first As XmlElement = list.ChildNodes.OfType(Of XmlElement)().FirstOrDefault()
            If first Is Nothing OrElse Not sent.Exists(Function(f) f.LocalName = listKey) OrElse kept.Item(listKey) IsNot Nothing Then Continue For
            Dim entry As XmlElement = kept.OwnerDocument.CreateElement(first.LocalName)
            sent.ForEach(Sub(f) entry.AppendChild(kept.OwnerDocument.ImportNode(f, True)))
            SetFields(list, New List(Of XmlElement) From {entry}, level + 1)
            Return
        Next
        If level > 1 Then
            For Each field As XmlElement In kept.ChildNodes.OfType(Of XmlElement)().ToList()
                If Not sent.Exists(Function(f) f.LocalName = field.LocalName) Then kept.RemoveChild(field)
            Next
        End If
        For Each name As String In sent.Select(Function(f) f.LocalName).Distinct().ToList()
            Dim sentFields As List(Of XmlElement) = sent.FindAll(Function(f) f.LocalName = name)
            Dim keptFields As List(Of XmlElement) = kept.ChildNodes.OfType(Of XmlElement)().Where(Function(f) f.LocalName = name).ToList()
            Dim keptCopies As Boolean = keptFields.Select(Function(f) f.NamespaceURI).Distinct().Count() = keptFields.Count
            If sentFields.Count = 1 AndAlso keptFields.Count > 0 AndAlso keptCopies Then
                Dim fields As List(Of XmlElement) = sentFields(0).ChildNodes.OfType(Of XmlElement)().ToList()
                For Each field As XmlElement In keptFields
                    If fields.Count = 0 Then
                        field.InnerText = sentFields(0).InnerText
                    Else
                        SetFields(field, fields.Select(Function(f) CType(f.CloneNode(True), XmlElement)).ToList(), level + 1)
                    End If
                Next
            Else
                keptFields.ForEach(Sub(f) kept.RemoveChild(f))
                sentFields.ForEach(Sub(f) kept.AppendChild(f))
            End If
        Next
    End Sub

    Private Function DeleteData(ByVal family As String, ByVal message As XmlElement) As DeviceReply
        Dim payload As List(Of XmlElement) = PayloadOf(message)
        If m_Files.RemoveAll(Function(f) f.Family = family AndAlso Matches(f.Payload, payload)) > 0 Then
            Return New DeviceReply
        End If

        Dim items As XmlElement = ItemsOf(family, message)
        Dim group As XmlElement = items.Item(family)
        If group Is Nothing Then
            group = CType(items.SelectSingleNode("*[@List='" & family & "']"), XmlElement)
        End If
        If group Is Nothing OrElse Not group.HasAttribute("List") Then
            Return Fault(NotSupported, family & " is not kept by this device.")
        End If
        If TextOf(message, "AllItem") = "true" Then
            For Each entry As XmlNode In group.SelectNodes(group.GetAttribute("List"))
                group.RemoveChild(entry)
            Next
            Return New DeviceReply
        End If
        Dim keyName As String = group.GetAttribute("Key")
        Dim existing As XmlNode = FindEntry(group, keyName, TextOf(message, keyName))
        If existing Is Nothing Then
            Return Fault(NotFound, family & " " & TextOf(message, keyName) & " does not exist.")
        End If
        group.RemoveChild(existing)
        Return New DeviceReply
    End Function

    ''' <summary>
    ''' The box of NewBoxOwnerInf/AccessInf/BoxID (an entry of the family whose List is UserBoxInf)
    ''' takes the new owner's user name as its owner (CreateInf/UserName, where a box list tells it).
    ''' </summary>
    Private Function ChangeBoxOwner(ByVal message As XmlElement) As DeviceReply
        Dim boxId As String = TextOf(message, "NewBoxOwnerInf/AccessInf/BoxID")
        Dim group As XmlElement = CType(ItemsOf("UserBoxInf", message).SelectSingleNode("*[@List='UserBoxInf']"), XmlElement)
        Dim box As XmlNode = If(group Is Nothing, Nothing, FindEntry(group, "BoxID", boxId))
        If box Is Nothing Then
            Return Fault(NotFound, "Box " & boxId & " does not exist.")
        End If
        Dim created As XmlNode = If(box.SelectSingleNode("CreateInf"), box.AppendChild(m_Data.CreateElement("CreateInf")))
        Dim owner As XmlNode = If(created.SelectSingleNode("UserName"), created.AppendChild(m_Data.CreateElement("UserName")))
        owner.InnerText = TextOf(message, "NewBoxOwnerInf/OwnerInf/UserName")
        Return New DeviceReply
    End Function

    Private Function ClearData(ByVal family As String, ByVal message As XmlElement) As DeviceReply
        Dim items As XmlElement = ItemsOf(family, message)
        Dim group As XmlElement = items.Item(family)
        If group Is Nothing Then
            group = CType(items.SelectSingleNode("*[@List='" & family & "']"), XmlElement)
        End If
        If group Is Nothing OrElse Not group.HasAttribute("List") Then
            Return Fault(NotSupported, family & " is not kept by this device.")
        End If
        Dim entries As New List(Of XmlNode)
        If TextOf(message, "AllItem") = "true" Then
            For Each entry As XmlNode In group.SelectNodes(group.GetAttribute("List"))
                entries.Add(entry)
            Next
        Else
            Dim keyName As String = group.GetAttribute("Key")
            Dim existing As XmlNode = FindEntry(group, keyName, TextOf(message, keyName))
            If existing Is Nothing Then
                Return Fault(NotFound, family & " " & TextOf(message, keyName) & " does not exist.")
            End If
            entries.Add(existing)
        End If
        For Each entry As XmlNode In entries
            For Each count As XmlNode In entry.SelectNodes(".//Count")
                count.InnerText = "0"
            Next
        Next
        Return New DeviceReply
    End Function

    Private Sub SetPackageData(ByVal message As XmlElement, ByVal attachment As Byte(), ByVal reply As DeviceReply)
        If attachment IsNot Nothing Then
            m_Packages.Add(New StoredFile With {.Family = TextOf(message, "RequestItem"), .Payload = Import(PayloadOf(message)), .Data = attachment})
        End If
        If TextOf(message, "StartFlag") <> "On" Then Return

        Dim processed As List(Of StoredFile) = New List(Of StoredFile)(m_Packages)
        m_Packages.Clear()
        If TextOf(message, "ReportInfo/Enable") <> "On" Then Return
        reply.ReportAddress = TextOf(message, "ReportInfo/Address")
        reply.ReportPort = Integer.Parse(TextOf(message, "ReportInfo/PortNo"))
        Dim mac As String = m_Data.SelectSingleNode("/Device/MacAddress").InnerText
        For Each package As StoredFile In processed
            Dim fileId As String = ""
            For Each field As XmlElement In package.Payload
                If field.LocalName = "FileID" Then fileId = field.InnerText
            Next
            reply.Reports.Add(MakeReport("DevRptSetPackageDataStatus", package.Family, fileId, mac))
            reply.Reports.Add(MakeReport("DevRptSetPackageDataResult", package.Family, fileId, mac))
        Next
        reply.Reports.Add(MakeReport("DevRptSetPackageDataResult", TextOf(message, "RequestItem"), FILEID_LAST, mac))
    End Sub

    Private Function MakeReport(ByVal name As String, ByVal requestItem As String, ByVal fileId As String, ByVal mac As String) As XmlElement
        Dim report As XmlElement = m_Data.CreateElement(name)
        report.AppendChild(MakeElement("RequestItem", requestItem))
        report.AppendChild(MakeElement("FileID", fileId))
        report.AppendChild(MakeElement("MacAddress", mac))
        If name = "DevRptSetPackageDataResult" Then
            Dim result As XmlElement = m_Data.CreateElement("ResultInfo")
            result.AppendChild(MakeElement("Result", "Success"))
            result.AppendChild(MakeElement("FileErrorCode", "None"))
            report.AppendChild(result)
        End If
        Return report
    End Function

    ''' <summary>
    ''' True when every leaf field of wanted has the same text in have.
    ''' </summary>
    Private Shared Function Matches(ByVal have As List(Of XmlElement), ByVal wanted As List(Of XmlElement)) As Boolean
        For Each field As XmlElement In wanted
            Dim found As Boolean = False
            For Each other As XmlElement In have
                If other.LocalName = field.LocalName AndAlso other.InnerText = field.InnerText Then found = True
            Next
            If Not found Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' True when no field of the condition names an entry field with another value.
    ''' </summary>
    Private Shared Function MatchesCondition(ByVal entry As XmlNode, ByVal condition As XmlNode) As Boolean
        For Each field As XmlNode In condition.ChildNodes
            If field.NodeType <> XmlNodeType.Element OrElse Array.IndexOf(ConditionControls, field.LocalName) >= 0 Then Continue For
            ' A kind of "All" holds every entry.
            If field.InnerText = "All" Then Continue For
            Dim value As XmlNode = entry.SelectSingleNode(field.LocalName)
            If value IsNot Nothing AndAlso value.InnerText <> field.InnerText Then Return False
        Next
        Return True
    End Function

    Private Shared Function PayloadOf(ByVal message As XmlElement) As List(Of XmlElement)
        Dim payload As New List(Of XmlElement)
        For Each child As XmlNode In message.ChildNodes
            If child.NodeType = XmlNodeType.Element AndAlso Array.IndexOf(ControlElements, child.LocalName) < 0 Then
                payload.Add(CType(child, XmlElement))
            End If
        Next
        Return payload
    End Function

    ''' <summary>
    ''' Copies what a Set sends into the data, without the program's own edit state (EditFlag), which a
    ''' device keeps none of: a Get answers only what the device holds.
    ''' </summary>
    Private Function Import(ByVal element As XmlElement) As XmlElement
        Dim copy As XmlElement = CType(m_Data.ImportNode(element, True), XmlElement)
        For Each flag As XmlNode In copy.SelectNodes(".//*[local-name()='EditFlag']")
            flag.ParentNode.RemoveChild(flag)
        Next
        Return copy
    End Function

    Private Function Import(ByVal elements As List(Of XmlElement)) As List(Of XmlElement)
        Return elements.Select(Function(element) Import(element)).ToList()
    End Function

    Private Shared Function FindItem(ByVal group As XmlElement, ByVal itemName As String) As XmlElement
        For Each item As XmlElement In group.SelectNodes("Item")
            If item.GetAttribute("Name") = itemName Then Return item
        Next
        Return Nothing
    End Function

    Private Shared Function FindEntry(ByVal group As XmlElement, ByVal keyName As String, ByVal key As String) As XmlNode
        For Each entry As XmlNode In group.SelectNodes(group.GetAttribute("List"))
            If TextOf(entry, keyName) = key Then Return entry
        Next
        Return Nothing
    End Function

    ''' <summary>The text at a path of element names, whatever namespace the sender gave them (V6.5's track fields).</summary>
    Private Shared Function TextOf(ByVal node As XmlNode, ByVal path As String) As String
        If node Is Nothing Then Return ""
        Dim found As XmlNode = node.SelectSingleNode(String.Join("/", path.Split("/"c).Select(Function(name) "*[local-name()='" & name & "']")))
        Return If(found Is Nothing, "", found.InnerText)
    End Function

    Private Function MakeElement(ByVal name As String, ByVal text As String) As XmlElement
        Dim element As XmlElement = m_Data.CreateElement(name)
        element.InnerText = text
        Return element
    End Function

    Private Shared Function Fault(ByVal errorDetails As String, ByVal description As String) As DeviceReply
        Dim reply As New DeviceReply
        reply.ErrorDetails = errorDetails
        reply.ErrorDescription = description
        Return reply
    End Function

End Class
