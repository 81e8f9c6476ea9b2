' Models SMTP receive domain filtering as a tree for XmlSerializer: a filter holds an admission
' list and a rejection list. Each list has an On/Off switch and a collection of domain entries,
' and each entry has an index, an entry flag and a domain name. Every class has Copy, which builds
' a deep copy by copying each level in turn, and a typed Equals that compares field by field down
' the same tree. The collection compares its items in order and by position.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(TypeName:="DomainFilter")> _
    Public Class CMailReceiveSmtpDomainFilter
        Private myAdmissionDomain As CMailReceiveSmtpDomain
        Private myRejectionDomain As CMailReceiveSmtpDomain

        ''' <summary>
        ''' Both branches are created at construction, so a new or deserialized filter always has
        ''' two non-Nothing domain objects unless a setter replaces them.
        ''' </summary>
        Public Sub New()
            myAdmissionDomain = New CMailReceiveSmtpDomain
            myRejectionDomain = New CMailReceiveSmtpDomain
        End Sub

        Public Property AdmissionDomain() As CMailReceiveSmtpDomain
            Get
                Return myAdmissionDomain
            End Get
            Set(ByVal value As CMailReceiveSmtpDomain)
                myAdmissionDomain = value
            End Set
        End Property

        Public Property RejectionDomain() As CMailReceiveSmtpDomain
            Get
                Return myRejectionDomain
            End Get
            Set(ByVal value As CMailReceiveSmtpDomain)
                myRejectionDomain = value
            End Set
        End Property

        Public Function Copy() As CMailReceiveSmtpDomainFilter
            Dim tmp As New CMailReceiveSmtpDomainFilter
            With tmp
                .AdmissionDomain = Me.AdmissionDomain.Copy
                .RejectionDomain = Me.RejectionDomain.Copy
            End With
            Return tmp
        End Function

        ''' <summary>
        ''' The CType to the parameter's own type changes nothing. Equals throws if objInfo is
        ''' Nothing and returns False at the first branch that differs, admission first.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtpDomainFilter) As Boolean
            With CType(objInfo, CMailReceiveSmtpDomainFilter)
                If Me.AdmissionDomain.Equals(.AdmissionDomain) = False Then
                    Return False
                End If
                If Me.RejectionDomain.Equals(.RejectionDomain) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    <XmlType(Namespace:="DataObjectV54.Device.AdminSetting.Network.Parameter")> _
    Public Class CMailReceiveSmtpDomain
        Private myEnable As String
        Private myDomainInfoList As CMailReceiveSmtpDomainInfoList

        Public Sub New()
            ' Defaults to "Off" and an empty list, so XML with no Enable element deserializes as
            ' disabled.
            myEnable = "Off"
            myDomainInfoList = New CMailReceiveSmtpDomainInfoList
        End Sub

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property DomainInfoList() As CMailReceiveSmtpDomainInfoList
            Get
                Return myDomainInfoList
            End Get
            Set(ByVal value As CMailReceiveSmtpDomainInfoList)
                myDomainInfoList = value
            End Set
        End Property

        Public Function Copy() As CMailReceiveSmtpDomain
            Dim tmp As New CMailReceiveSmtpDomain
            With tmp
                .Enable = Me.Enable
                .DomainInfoList = Me.DomainInfoList.Copy
            End With
            Return tmp
        End Function

        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtpDomain) As Boolean
            With CType(objInfo, CMailReceiveSmtpDomain)
                ' Ordinal string comparison, so "On" and "on" differ here even though IsEnable
                ' reads both as True.
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.DomainInfoList.Equals(.DomainInfoList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' Only the exact text "Off" reads as disabled. The setter always writes back "On"
                ' or "Off".
                If myEnable = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set
        End Property

    End Class

    <XmlType(TypeName:="DomainInfo")> _
    Public Class CMailReceiveSmtpDomainInfo
        Private myIndex As String
        Private myEntry As String
        Private myDomain As String

        Public Sub New()
            myIndex = ""
            ' Entry holds Boolean text; "False" is the default, so a new entry is not registered
            ' until IsEntry or Entry is set.
            myEntry = "False"
            myDomain = ""
        End Sub

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        Public Property Domain() As String
            Get
                Return myDomain
            End Get
            Set(ByVal value As String)
                myDomain = value
            End Set
        End Property

        Public Function Copy() As CMailReceiveSmtpDomainInfo
            Dim tmp As New CMailReceiveSmtpDomainInfo
            With tmp
                .Index = Me.Index
                .Entry = Me.Entry
                .Domain = Me.Domain
            End With
            Return tmp
        End Function

        ''' <summary>
        ''' All three strings must match exactly, Index included, so two entries with the same
        ''' domain but different Index values are unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtpDomainInfo) As Boolean
            With CType(objInfo, CMailReceiveSmtpDomainInfo)
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If
                If Me.Entry.Equals(.Entry) = False Then
                    Return False
                End If
                If Me.Domain.Equals(.Domain) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

        <XmlIgnore()> Public Property IsEntry() As Boolean
            Get
                ' Converts the stored text to Boolean on read ("True"/"False", any letter case)
                ' and stores "True" or "False" on write. Text that cannot be converted throws
                ' InvalidCastException.
                Return myEntry
            End Get
            Set(ByVal Value As Boolean)
                myEntry = Value
            End Set
        End Property
    End Class

    <XmlType(TypeName:="DomainInfoList")> _
    Public Class CMailReceiveSmtpDomainInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Upper bound on entries per list. Add and Insert do not check it, so the list itself
        ''' accepts any number of items.
        ''' </summary>
        Public Const MAX_COUNT As Integer = 50
        Public Sub New()
            MyBase.New()
        End Sub

        Public Default Property Item(ByVal index As Integer) As CMailReceiveSmtpDomainInfo
            Get
                ' Out-of-range indexes throw ArgumentOutOfRangeException from the underlying list.
                Return CType(MyBase.List.Item(index), CMailReceiveSmtpDomainInfo)
            End Get
            Set(ByVal Value As CMailReceiveSmtpDomainInfo)
                MyBase.List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CMailReceiveSmtpDomainInfo) As Integer
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' Since CMailReceiveSmtpDomainInfo does not override Object.Equals, IndexOf, Contains and
        ''' Remove match only the same instance. An entry with equal content but a different object
        ''' is not found, so Remove does nothing for it.
        ''' </summary>
        Public Function IndexOf(ByVal value As CMailReceiveSmtpDomainInfo) As Integer
            Return MyBase.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CMailReceiveSmtpDomainInfo)
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CMailReceiveSmtpDomainInfo)
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CMailReceiveSmtpDomainInfo) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' Copies each item in list order, so the copy keeps the same positions. A Nothing item
        ''' makes Copy throw.
        ''' </summary>
        Public Function Copy() As CMailReceiveSmtpDomainInfoList
            Dim tmp As New CMailReceiveSmtpDomainInfoList
            Dim intLoop As Integer
            For intLoop = 0 To Me.Count - 1 Step 1
                tmp.Add(Me.Item(intLoop).Copy)
            Next
            Return tmp
        End Function

        ''' <summary>
        ''' Only this method handles a Nothing argument, returning False. The nested Equals methods
        ''' above throw instead.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtpDomainInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim intLoop As Integer
            For intLoop = 0 To Me.Count - 1 Step 1
                ' Order matters: [a, b] against [b, a] returns False even when the same entries
                ' are present, because items are compared position by position using the entry's
                ' typed Equals.
                If objInfo.Item(intLoop).Equals(Me.Item(intLoop)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class
End Namespace
