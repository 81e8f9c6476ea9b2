' Defines XML-serializable data classes for device settings and status, such as mail
' authentication, SNMP, SSL, TCP/IP services, clock values, trays and per-track counters, along
' with typed list wrappers for repeated elements. Each class maps its public fields onto
' unqualified child elements through XmlSerializer attributes. Nested settings are child objects
' created at construction, so a freshly built tree has no Nothing branches for them. Repeated
' elements live in CollectionBase subclasses, which give the serializer the typed Add and integer
' indexer it needs to fill them. Every collection here follows one pattern: typed forwards to the
' base List, a shallow Copy and an element-by-element Equals overload.
Imports DRADEVIO.PSA.OpenAPI.service
Imports System.Xml.Schema
Imports System.Xml.Serialization
Namespace Global.DRADEVIO.PSA.OpenAPI.service.parameter

''' <summary>
''' Each string field stays Nothing until set; XmlSerializer leaves out a Nothing string on write
''' and leaves the field Nothing when its element is missing on read.
''' </summary>
Public Class CSmtpAuthSetting
    <XmlElement(ElementName:="User", Form:=XmlSchemaForm.Unqualified)> Public User As String
    <XmlElement(ElementName:="Password", Form:=XmlSchemaForm.Unqualified)> Public Password As String
    <XmlElement(ElementName:="Realm", Form:=XmlSchemaForm.Unqualified)> Public Realm As String
End Class

Public Class CSnmp
    ''' <summary>
    ''' Boolean is a value type, so Enable is always written, and a missing element reads back as
    ''' False, the same as an explicit false.
    ''' </summary>
    <XmlElement(ElementName:="Enable", Form:=XmlSchemaForm.Unqualified)> Public Enable As Boolean
    ''' <summary>
    ''' XmlArray has no name here, so the wrapper element takes the field name CommunityList and
    ''' holds one Community element per entry; starting with an empty collection means an empty list
    ''' is written as an empty wrapper rather than left out.
    ''' </summary>
    <XmlArrayItem(ElementName:="Community", Form:=XmlSchemaForm.Unqualified, Type:=GetType(CCommunity))> <XmlArray(Form:=XmlSchemaForm.Unqualified)> Public CommunityList As New CCommunityCollection
End Class


Public Class CSsl
    ''' <summary>
    ''' A missing Enable element reads back as False, so a device that sends no value cannot be told
    ''' apart from one that reports it off.
    ''' </summary>
    <XmlElement(ElementName:="Enable", Form:=XmlSchemaForm.Unqualified)> Public Enable As Boolean
    <XmlElement(ElementName:="Organization", Form:=XmlSchemaForm.Unqualified)> Public Organization As String
    <XmlElement(ElementName:="Post", Form:=XmlSchemaForm.Unqualified)> Public Post As String
    <XmlElement(ElementName:="Locality", Form:=XmlSchemaForm.Unqualified)> Public Locality As String
    <XmlElement(ElementName:="State", Form:=XmlSchemaForm.Unqualified)> Public State As String
    <XmlElement(ElementName:="Country", Form:=XmlSchemaForm.Unqualified)> Public Country As String
    ''' <summary>
    ''' Validity is created with the object, so a Validity element is written even when none of its
    ''' values were set.
    ''' </summary>
    <XmlElement(ElementName:="Validity", Form:=XmlSchemaForm.Unqualified)> Public Validity As New CValidity
    <XmlElement(ElementName:="EncryptionStrength", Form:=XmlSchemaForm.Unqualified)> Public EncryptionStrength As String
    <XmlElement(ElementName:="RequestString", Form:=XmlSchemaForm.Unqualified)> Public RequestString As String
End Class

Public Class CStatus
    <XmlElement(ElementName:="State", Form:=XmlSchemaForm.Unqualified)> Public State As String
    <XmlElement(ElementName:="Detail", Form:=XmlSchemaForm.Unqualified)> Public Detail As String
    ''' <summary>
    ''' A missing ErrorCode element leaves the value at 0, so callers cannot distinguish "no code
    ''' sent" from a code of zero.
    ''' </summary>
    <XmlElement(ElementName:="ErrorCode", Form:=XmlSchemaForm.Unqualified)> Public ErrorCode As Long '2011/03/28 Add v1.9
    <XmlElement(ElementName:="Description", Form:=XmlSchemaForm.Unqualified)> Public Description As String
End Class


''' <summary>
''' Typed list of CStatus used by CSystemStatus.StatusList; every member forwards to the untyped
''' base List, which also raises the change hooks of CollectionBase.
''' </summary>
Public Class CStatusCollection : Inherits System.Collections.CollectionBase
    ''' <summary>
    ''' Valid indexes run from 0 to Count - 1; anything else raises ArgumentOutOfRangeException from
    ''' the base list.
    ''' </summary>
    Public Default Property Item(ByVal index As Integer) As CStatus
        Get
            Dim returnValue As CStatus
            ' The base list returns Object, and this assignment narrows it to CStatus, so an item
            ' of another type placed through the IList interface would fail here with
            ' InvalidCastException.
            returnValue = mybase.List.Item(index)
            Return returnValue
        End Get
        Set(ByVal Value As CStatus)
            mybase.List.Item(index) = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the zero-based position of the new item, which is always the old Count;
    ''' CollectionBase rejects Nothing with ArgumentNullException, so the list holds no Nothing
    ''' entries.
    ''' </summary>
    Public Function Add(ByVal value As CStatus) As Integer
        Dim returnValue As Integer
        returnValue = mybase.List.Add(value)
        Return returnValue
    End Function
    ''' <summary>
    ''' Returns -1 when no item matches, and the first match when there are duplicates.
    ''' </summary>
    Public Function IndexOf(ByVal value As CStatus) As Integer
        Dim returnValue As Integer
        returnValue = mybase.List.IndexOf(value)
        Return returnValue
    End Function
    ''' <summary>
    ''' An index equal to Count appends at the end; a negative index or one larger than Count
    ''' throws.
    ''' </summary>
    Public Sub Insert(ByVal index As Integer, ByVal value As CStatus)
        mybase.List.Insert(index, value)
    End Sub
    Public Sub Remove(ByVal value As CStatus)
        ' Removes only the first matching item; CollectionBase raises ArgumentException when the
        ' value is not in the list.
        mybase.List.Remove(value)
    End Sub
    Public Function Contains(ByVal value As CStatus) As Boolean
        Dim returnValue As Boolean
        returnValue = mybase.List.Contains(value)
        Return returnValue
    End Function
    ''' <summary>
    ''' The copy is shallow. For example, copying a list of two statuses gives a new list holding
    ''' the same two CStatus objects: changing Detail on copy(0) also changes the original's first
    ''' item, while removing from the copy leaves the original with two.
    ''' </summary>
    Public Function Copy() As CStatusCollection
        Dim newCollection As New CStatusCollection
        For i As Integer = 0 To Me.Count - 1
            newCollection.Add(Me.Item(i))                    'Get a one to one copy
        Next
        Return newCollection
    End Function

    '2010/04/26 add v1.4
    Overloads Function Equals(ByVal objInfo As CStatusCollection) As Boolean
        ' Overloads adds a typed Equals beside Object.Equals rather than replacing it, so calls
        ' made through an Object reference, and GetHashCode, keep plain reference behaviour; a
        ' Nothing argument gives False.
        If objInfo Is Nothing Then
            Return False
        End If
        ' Checking the counts first keeps the loop inside both lists; for example, 2 items against
        ' 3 returns False without comparing any items.
        If Not objInfo.Count = Me.Count Then
            Return False
        End If
        For i = 0 To Me.Count - 1
            ' Items are compared pairwise by position with the item's own Equals, so the same
            ' items in another order give False, and unless CStatus overrides Equals two lists
            ' match only when they hold the same instances.
            If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                Return False
            End If
        Next
        ' Two empty lists reach this line without entering the loop and count as equal.
        Return True
    End Function

End Class

Public Class CStorage
    ''' <summary>
    ''' Each of the three lists is written as its own wrapper element, named after its field,
    ''' holding Ram, Nvram or HardDisk items.
    ''' </summary>
    <XmlArrayItem(ElementName:="Ram", Form:=XmlSchemaForm.Unqualified, Type:=GetType(CRam))> <XmlArray(Form:=XmlSchemaForm.Unqualified)> Public RamList As New CRamCollection
    <XmlArrayItem(ElementName:="Nvram", Form:=XmlSchemaForm.Unqualified, Type:=GetType(CNvram))> <XmlArray(Form:=XmlSchemaForm.Unqualified)> Public NvramList As New CNvramCollection
    <XmlArrayItem(ElementName:="HardDisk", Form:=XmlSchemaForm.Unqualified, Type:=GetType(CHardDisk))> <XmlArray(Form:=XmlSchemaForm.Unqualified)> Public HardDiskList As New CHardDiskCollection
End Class

Public Class CSubjectInfo
    <XmlElement(ElementName:="SubjectNo", Form:=XmlSchemaForm.Unqualified)> Public SubjectNo As String
    ''' <summary>
    ''' Entry is a Boolean, so a missing element reads back as False.
    ''' </summary>
    <XmlElement(ElementName:="Entry", Form:=XmlSchemaForm.Unqualified)> Public Entry As Boolean
    <XmlElement(ElementName:="EntryName", Form:=XmlSchemaForm.Unqualified)> Public EntryName As String
    <XmlElement(ElementName:="SubjectTitle", Form:=XmlSchemaForm.Unqualified)> Public SubjectTitle As String
End Class


''' <summary>
''' Typed list of CSubjectInfo with the same behaviour as CStatusCollection: Nothing is rejected on
''' Add, indexes are zero-based and Remove throws for an item that is not present.
''' </summary>
Public Class CSubjectInfoCollection : Inherits System.Collections.CollectionBase
    Public Default Property Item(ByVal index As Integer) As CSubjectInfo
        Get
            Dim returnValue As CSubjectInfo
            returnValue = mybase.List.Item(index)
            Return returnValue
        End Get
        Set(ByVal Value As CSubjectInfo)
            mybase.List.Item(index) = Value
        End Set
    End Property
    Public Function Add(ByVal value As CSubjectInfo) As Integer
        Dim returnValue As Integer
        returnValue = mybase.List.Add(value)
        Return returnValue
    End Function
    Public Function IndexOf(ByVal value As CSubjectInfo) As Integer
        Dim returnValue As Integer
        returnValue = mybase.List.IndexOf(value)
        Return returnValue
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal value As CSubjectInfo)
        mybase.List.Insert(index, value)
    End Sub
    Public Sub Remove(ByVal value As CSubjectInfo)
        mybase.List.Remove(value)
    End Sub
    Public Function Contains(ByVal value As CSubjectInfo) As Boolean
        Dim returnValue As Boolean
        returnValue = mybase.List.Contains(value)
        Return returnValue
    End Function
    ''' <summary>
    ''' Shallow copy: both lists share the same CSubjectInfo objects, so edits to an item show
    ''' through both lists, but adding or removing on one does not affect the other.
    ''' </summary>
    Public Function Copy() As CSubjectInfoCollection
        Dim newCollection As New CSubjectInfoCollection
        For i As Integer = 0 To Me.Count - 1
            newCollection.Add(Me.Item(i))                    'Get a one to one copy
        Next
        Return newCollection
    End Function

    '2010/04/26 add v1.4
    Overloads Function Equals(ByVal objInfo As CSubjectInfoCollection) As Boolean
        ' Typed overload beside Object.Equals; a Nothing argument gives False and lists of
        ' different length are unequal.
        If objInfo Is Nothing Then
            Return False
        End If
        If Not objInfo.Count = Me.Count Then
            Return False
        End If
        For i = 0 To Me.Count - 1
            ' Order-sensitive pairwise comparison using each CSubjectInfo's own Equals.
            If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                Return False
            End If
        Next
        Return True
    End Function

End Class

Public Class CSuffixInfo
    ''' <summary>
    ''' Index is an ordinary serialized value and is not kept in step with the item's position in
    ''' CSuffixInfoCollection; Insert or Remove shifts positions but leaves this field as it was.
    ''' </summary>
    <XmlElement(ElementName:="Index", Form:=XmlSchemaForm.Unqualified)> Public Index As Integer
    <XmlElement(ElementName:="Suffix", Form:=XmlSchemaForm.Unqualified)> Public Suffix As String
End Class


''' <summary>
''' Typed list of CSuffixInfo following the same forwarding pattern as the other collections here.
''' </summary>
Public Class CSuffixInfoCollection : Inherits System.Collections.CollectionBase
    Public Default Property Item(ByVal index As Integer) As CSuffixInfo
        Get
            Dim returnValue As CSuffixInfo
            returnValue = mybase.List.Item(index)
            Return returnValue
        End Get
        Set(ByVal Value As CSuffixInfo)
            mybase.List.Item(index) = Value
        End Set
    End Property
    Public Function Add(ByVal value As CSuffixInfo) As Integer
        Dim returnValue As Integer
        returnValue = mybase.List.Add(value)
        Return returnValue
    End Function
    Public Function IndexOf(ByVal value As CSuffixInfo) As Integer
        Dim returnValue As Integer
        returnValue = mybase.List.IndexOf(value)
        Return returnValue
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal value As CSuffixInfo)
        mybase.List.Insert(index, value)
    End Sub
    Public Sub Remove(ByVal value As CSuffixInfo)
        mybase.List.Remove(value)
    End Sub
    Public Function Contains(ByVal value As CSuffixInfo) As Boolean
        Dim returnValue As Boolean
        returnValue = mybase.List.Contains(value)
        Return returnValue
    End Function
    ''' <summary>
    ''' Shallow copy: items are shared with the source list, not duplicated.
    ''' </summary>
    Public Function Copy() As CSuffixInfoCollection
        Dim newCollection As New CSuffixInfoCollection
        For i As Integer = 0 To Me.Count - 1
            newCollection.Add(Me.Item(i))                    'Get a one to one copy
        Next
        Return newCollection
    End Function

    '2010/04/26 add v1.4
    Overloads Function Equals(ByVal objInfo As CSuffixInfoCollection) As Boolean
        ' Returns False for Nothing or a different count; otherwise compares items pairwise in
        ' order.
        If objInfo Is Nothing Then
            Return False
        End If
        If Not objInfo.Count = Me.Count Then
            Return False
        End If
        For i = 0 To Me.Count - 1
            If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                Return False
            End If
        Next
        Return True
    End Function

End Class

Public Class CSummerTime
    <XmlElement(ElementName:="Enable", Form:=XmlSchemaForm.Unqualified)> Public Enable As Boolean
    ''' <summary>
    ''' Time is an Integer, so non-numeric text in the Time element makes deserialization fail, and
    ''' a missing element reads back as 0.
    ''' </summary>
    <XmlElement(ElementName:="Time", Form:=XmlSchemaForm.Unqualified)> Public Time As Integer
End Class

Public Class CSupportFunction
    <XmlElement(ElementName:="Scan", Form:=XmlSchemaForm.Unqualified)> Public Scan As Boolean
    <XmlElement(ElementName:="Print", Form:=XmlSchemaForm.Unqualified)> Public Print As Boolean
    ''' <summary>
    ''' The field is named CopySupport but serializes as the element Copy; renaming the field keeps
    ''' the XML unchanged, while changing ElementName changes the wire format.
    ''' </summary>
    <XmlElement(ElementName:="Copy", Form:=XmlSchemaForm.Unqualified)> Public CopySupport As Boolean
    <XmlElement(ElementName:="Fax", Form:=XmlSchemaForm.Unqualified)> Public Fax As Boolean
    <XmlElement(ElementName:="Fax2", Form:=XmlSchemaForm.Unqualified)> Public Fax2 As Boolean
End Class


''' <summary>
''' Creating a CSystem also creates its controller list and its four nested objects, so all of them
''' appear in the XML even when left at their defaults.
''' </summary>
Public Class CSystem
    <XmlElement(ElementName:="ProductName", Form:=XmlSchemaForm.Unqualified)> Public ProductName As String
    <XmlElement(ElementName:="ProductID", Form:=XmlSchemaForm.Unqualified)> Public ProductID As String
    <XmlElement(ElementName:="SerialNumber", Form:=XmlSchemaForm.Unqualified)> Public SerialNumber As String
    <XmlElement(ElementName:="ExternalIfMode", Form:=XmlSchemaForm.Unqualified)> Public ExternalIfMode As String
    ''' <summary>
    ''' Written as a ControllerInfoList wrapper holding one ControllerInfo element per entry.
    ''' </summary>
    <XmlArrayItem(ElementName:="ControllerInfo", Form:=XmlSchemaForm.Unqualified, Type:=GetType(CControllerInfo))> <XmlArray(Form:=XmlSchemaForm.Unqualified)> Public ControllerInfoList As New CControllerInfoCollection
    <XmlElement(ElementName:="SupportFunction", Form:=XmlSchemaForm.Unqualified)> Public SupportFunction As New CSupportFunction
    <XmlElement(ElementName:="GeneralContact", Form:=XmlSchemaForm.Unqualified)> Public GeneralContact As New CGeneralContact
    <XmlElement(ElementName:="UserContact", Form:=XmlSchemaForm.Unqualified)> Public UserContact As New CUserContact
    <XmlElement(ElementName:="Time", Form:=XmlSchemaForm.Unqualified)> Public Time As New CTime
End Class

Public Class CSystemStatus
    ''' <summary>
    ''' Gives the nesting StatusList with one Status element per entry; the list starts empty, so a
    ''' system with no statuses writes an empty wrapper.
    ''' </summary>
    <XmlArrayItem(ElementName:="Status", Form:=XmlSchemaForm.Unqualified, Type:=GetType(CStatus))> <XmlArray(Form:=XmlSchemaForm.Unqualified)> Public StatusList As New CStatusCollection
End Class

''' <summary>
''' List of plain strings; unlike the other collections its items are immutable values, which
''' changes how Copy and Equals behave.
''' </summary>
Public Class CTaskPriorityCollection : Inherits System.Collections.CollectionBase
    Public Default Property Item(ByVal index As Integer) As String
        Get
            Dim returnValue As String
            returnValue = mybase.List.Item(index)
            Return returnValue
        End Get
        Set(ByVal Value As String)
            mybase.List.Item(index) = Value
        End Set
    End Property
    ''' <summary>
    ''' CollectionBase rejects a Nothing string with ArgumentNullException, although an empty string
    ''' is accepted.
    ''' </summary>
    Public Function Add(ByVal value As String) As Integer
        Dim returnValue As Integer
        returnValue = mybase.List.Add(value)
        Return returnValue
    End Function
    ''' <summary>
    ''' String matching here uses String.Equals, which is ordinal and case-sensitive, so "High" and
    ''' "high" are different entries.
    ''' </summary>
    Public Function IndexOf(ByVal value As String) As Integer
        Dim returnValue As Integer
        returnValue = mybase.List.IndexOf(value)
        Return returnValue
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal value As String)
        mybase.List.Insert(index, value)
    End Sub
    Public Sub Remove(ByVal value As String)
        mybase.List.Remove(value)
    End Sub
    Public Function Contains(ByVal value As String) As Boolean
        Dim returnValue As Boolean
        returnValue = mybase.List.Contains(value)
        Return returnValue
    End Function
    ''' <summary>
    ''' Strings cannot be changed in place, so this copy behaves as fully independent even though it
    ''' shares the same string references.
    ''' </summary>
    Public Function Copy() As CTaskPriorityCollection
        Dim newCollection As New CTaskPriorityCollection
        For i As Integer = 0 To Me.Count - 1
            newCollection.Add(Me.Item(i))                    'Get a one to one copy
        Next
        Return newCollection
    End Function

    '2010/04/26 add v1.4
    Overloads Function Equals(ByVal objInfo As CTaskPriorityCollection) As Boolean
        ' A Nothing argument or a different count gives False before any strings are compared.
        If objInfo Is Nothing Then
            Return False
        End If
        If Not objInfo.Count = Me.Count Then
            Return False
        End If
        For i = 0 To Me.Count - 1
            ' String.Equals compares ordinally and is case-sensitive; for example, lists {"A","B"}
            ' and {"A","b"} are unequal, and so are {"A","B"} and {"B","A"}.
            If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                Return False
            End If
        Next
        Return True
    End Function

End Class

''' <summary>
''' Address and Dns are created with the object, so General always writes both child elements.
''' </summary>
Public Class CTcpGeneral
    <XmlElement(ElementName:="Enable", Form:=XmlSchemaForm.Unqualified)> Public Enable As Boolean
    <XmlElement(ElementName:="Address", Form:=XmlSchemaForm.Unqualified)> Public Address As New CAddress
    <XmlElement(ElementName:="Dns", Form:=XmlSchemaForm.Unqualified)> Public Dns As New CDns
End Class

''' <summary>
''' Creating a CTcpip builds all fifteen protocol settings objects, and each of them builds its own
''' nested objects, so one New gives a complete tree ready to fill or serialize.
''' </summary>
Public Class CTcpip
    <XmlElement(ElementName:="General", Form:=XmlSchemaForm.Unqualified)> Public General As New CTcpGeneral
    <XmlElement(ElementName:="Lpr", Form:=XmlSchemaForm.Unqualified)> Public Lpr As New CLpr
    <XmlElement(ElementName:="RawPort", Form:=XmlSchemaForm.Unqualified)> Public RawPort As New CRawPort
    <XmlElement(ElementName:="Ipp", Form:=XmlSchemaForm.Unqualified)> Public Ipp As New CIpp
    <XmlElement(ElementName:="Ftpd", Form:=XmlSchemaForm.Unqualified)> Public Ftpd As New CFtpd
    <XmlElement(ElementName:="FtpClient", Form:=XmlSchemaForm.Unqualified)> Public FtpClient As New CFtpClient
    <XmlElement(ElementName:="Http", Form:=XmlSchemaForm.Unqualified)> Public Http As New CHttp
    <XmlElement(ElementName:="MailSend", Form:=XmlSchemaForm.Unqualified)> Public MailSend As New CMailSend
    <XmlElement(ElementName:="MailReceive", Form:=XmlSchemaForm.Unqualified)> Public MailReceive As New CMailReceive
    <XmlElement(ElementName:="Slp", Form:=XmlSchemaForm.Unqualified)> Public Slp As New CSlp
    <XmlElement(ElementName:="Ldap", Form:=XmlSchemaForm.Unqualified)> Public Ldap As New CLdap
    ''' <summary>
    ''' This is the same CSsl type defined above, with its certificate fields and Validity child.
    ''' </summary>
    <XmlElement(ElementName:="Ssl", Form:=XmlSchemaForm.Unqualified)> Public Ssl As New CSsl
    <XmlElement(ElementName:="OpenApi", Form:=XmlSchemaForm.Unqualified)> Public OpenApi As New COpenApi
    <XmlElement(ElementName:="Filtering", Form:=XmlSchemaForm.Unqualified)> Public Filtering As New CFiltering
    <XmlElement(ElementName:="Ntp", Form:=XmlSchemaForm.Unqualified)> Public Ntp As New CNtp
End Class

Public Class CTiffSetting
    ''' <summary>
    ''' Both values are free strings; this class does not check which values are allowed.
    ''' </summary>
    <XmlElement(ElementName:="AutoPaperSelect", Form:=XmlSchemaForm.Unqualified)> Public AutoPaperSelect As String
    <XmlElement(ElementName:="ImagePosition", Form:=XmlSchemaForm.Unqualified)> Public ImagePosition As String
End Class

''' <summary>
''' Every date and time part is held as a string, so no range is checked here; for example, Month
''' "13" or Hour "25" serializes and deserializes without error, and any parsing is left to the code
''' that reads these values.
''' </summary>
Public Class CTime
    <XmlElement(ElementName:="Year", Form:=XmlSchemaForm.Unqualified)> Public Year As String
    <XmlElement(ElementName:="Month", Form:=XmlSchemaForm.Unqualified)> Public Month As String
    <XmlElement(ElementName:="Day", Form:=XmlSchemaForm.Unqualified)> Public Day As String
    <XmlElement(ElementName:="Hour", Form:=XmlSchemaForm.Unqualified)> Public Hour As String
    <XmlElement(ElementName:="Minute", Form:=XmlSchemaForm.Unqualified)> Public Minute As String
    <XmlElement(ElementName:="Second", Form:=XmlSchemaForm.Unqualified)> Public Second As String
    <XmlElement(ElementName:="TimeZone", Form:=XmlSchemaForm.Unqualified)> Public TimeZone As String
End Class

''' <summary>
''' Same fields as CTime but without ElementName, so each element takes its field name and the XML
''' looks the same; the two types are still separate and cannot be assigned to each other.
''' </summary>
Public Class CTimeAccessValue
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Year As String
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Month As String
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Day As String
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Hour As String
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Minute As String
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Second As String
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public TimeZone As String
End Class

Public Class CTokenRing
    <XmlElement(ElementName:="Enable", Form:=XmlSchemaForm.Unqualified)> Public Enable As Boolean
    <XmlElement(ElementName:="Type", Form:=XmlSchemaForm.Unqualified)> Public Type As String
    <XmlElement(ElementName:="MacAddress", Form:=XmlSchemaForm.Unqualified)> Public MacAddress As String
    <XmlElement(ElementName:="SpeedConfig", Form:=XmlSchemaForm.Unqualified)> Public SpeedConfig As String
    <XmlElement(ElementName:="CurrentSpeed", Form:=XmlSchemaForm.Unqualified)> Public CurrentSpeed As String
    ''' <summary>
    ''' TimeOut is an Integer, so a missing element reads back as 0, and non-numeric text makes
    ''' deserialization fail.
    ''' </summary>
    <XmlElement(ElementName:="TimeOut", Form:=XmlSchemaForm.Unqualified)> Public TimeOut As Integer
End Class


Public Class CTotalLargeCounterInfo
    ''' <summary>
    ''' Long counters read a missing element as 0 and hold values beyond the Integer range.
    ''' </summary>
    <XmlElement(ElementName:="TotalCounter", Form:=XmlSchemaForm.Unqualified)> Public TotalCounter As Long
    <XmlElement(ElementName:="LargeSizeCounter", Form:=XmlSchemaForm.Unqualified)> Public LargeSizeCounter As Long
End Class

Public Class CTotalPrint
    ''' <summary>
    ''' Limit defaults to 0 when its element is missing.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Limit As Integer
End Class

''' <summary>
''' Field names double as element names here, since no ElementName is given; renaming a field
''' changes the XML it reads and writes.
''' </summary>
Public Class CTrack
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public TrackID As String
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Entry As Boolean
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public TrackName As String
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public TrackInfo As String
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public TrackPassword As String
    ''' <summary>
    ''' LimitOn is False when missing; the three limit objects below are still created and written
    ''' either way.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public LimitOn As Boolean
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public TotalPrint As New CTotalPrint
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public BwPrint As New CBwPrint
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public ColorPrint As New CColorPrint
End Class


Public Class CTrackCounterInfo
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public TrackID As String
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Enable As Boolean
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public TrackName As String
    ''' <summary>
    ''' Total, copy and print counters are three separate CCounterInfo instances, so changing one
    ''' does not affect the others.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public TotalCounterInfo As New CCounterInfo
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public CopyCounterInfo As New CCounterInfo
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public PrintCounterInfo As New CCounterInfo
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public ScanCounterInfo As New CScanCounterInfo
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public FaxCounterInfo As New CFaxCounterInfo
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public OtherCounterInfo As New COtherCounterInfo

End Class


Public Class CTrackMode
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public TrackType As String
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public NoAuthPrintOn As Boolean
    ''' <summary>
    ''' MinimumPassword reads back as 0 when its element is missing.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public MinimumPassword As Integer
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public CounterManage As New CCounterManage
End Class

Public Class CTray
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public TrayID As String
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Type As String
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Name As String
    ''' <summary>
    ''' PaperSize and CurrentLevel are created with each tray, so a tray always writes both child
    ''' elements.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public PaperSize As New CPaperSize
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public Wide As Boolean
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public MediaType As String
    <XmlElement(Form:=XmlSchemaForm.Unqualified)> Public CurrentLevel As New CCurrentLevel
End Class

Public Class CTroubleCounterInfo
    <XmlElement(ElementName:="Name", Form:=XmlSchemaForm.Unqualified)> Public Name As String
    ''' <summary>
    ''' Count holds a Long trouble count from the Count element and defaults to 0 when that element
    ''' is missing.
    ''' </summary>
    <XmlElement(ElementName:="Count", Form:=XmlSchemaForm.Unqualified)> Public Count As Long
End Class

Public Class CUsb
    <XmlElement(ElementName:="Enable", Form:=XmlSchemaForm.Unqualified)> Public Enable As Boolean
    <XmlElement(ElementName:="Version", Form:=XmlSchemaForm.Unqualified)> Public Version As String
    ''' <summary>
    ''' Version is free text, while TimeOut must be numeric for deserialization to succeed.
    ''' </summary>
    <XmlElement(ElementName:="TimeOut", Form:=XmlSchemaForm.Unqualified)> Public TimeOut As Integer
End Class

''' <summary>
''' Held by CSystem.UserContact; all four values are strings that are left out of the XML while they
''' are Nothing.
''' </summary>
Public Class CUserContact
    <XmlElement(ElementName:="Contact", Form:=XmlSchemaForm.Unqualified)> Public Contact As String
    <XmlElement(ElementName:="Name", Form:=XmlSchemaForm.Unqualified)> Public Name As String
    <XmlElement(ElementName:="Location", Form:=XmlSchemaForm.Unqualified)> Public Location As String
    <XmlElement(ElementName:="InternalNumber", Form:=XmlSchemaForm.Unqualified)> Public InternalNumber As String
End Class
End Namespace
