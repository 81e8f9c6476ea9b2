' Defines host target entries, each with a network, a node, a community name and a set of
' per-event notification values, all ready for XML serialization. CTargetIp and CTargetIpx carry
' the same fields and the same Copy and Equals steps, but they are distinct types, so neither
' copies into or compares equal to the other. Both embed a CTargetIpxNotifySetting whose eleven
' strings are copied and compared one by one. CTargetIpList wraps CollectionBase for CTargetIp:
' its Copy clones each element, and its Equals compares elements position by position. Each Equals
' here is an Overloads beside Object.Equals(Object), so the list's Contains, IndexOf and Remove
' still match by reference.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' One target entry: three strings that start empty, plus a notify-setting object created with
    ''' the instance.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObject.Device.AdminSetting.Network.Parameter")> Public Class CTargetIp
        Inherits System.Object

        ' From DoCIAssistNetworkTargetIP
        Private myHostNetwork As String = String.Empty             ' As System.String
        Private myHostNode As String = String.Empty                ' As System.String
        Private myCommunityName As String = String.Empty           ' As System.String
        ''' <summary>
        ''' Created eagerly because Copy and Equals dereference it; if Nothing is assigned through
        ''' NotifySetting, both throw.
        ''' </summary>
        Private myNotifySetting As New CTargetIpxNotifySetting

        Public Property HostNetwork() As String
            Get
                Return Me.myHostNetwork
            End Get
            Set(ByVal Value As String)
                Me.myHostNetwork = Value
            End Set
        End Property

        Public Property HostNode() As String
            Get
                Return Me.myHostNode
            End Get
            Set(ByVal Value As String)
                Me.myHostNode = Value
            End Set
        End Property

        Public Property CommunityName() As String
            Get
                Return Me.myCommunityName
            End Get
            Set(ByVal Value As String)
                Me.myCommunityName = Value
            End Set
        End Property

        Public Property NotifySetting() As CTargetIpxNotifySetting
            Get
                Return Me.myNotifySetting
            End Get
            Set(ByVal Value As CTargetIpxNotifySetting)
                Me.myNotifySetting = Value
            End Set
        End Property


        ''' <summary>
        ''' The strings are shared, since they are immutable, and NotifySetting is duplicated
        ''' through CTargetIpxNotifySetting.Copy, so the copy and the original hold separate
        ''' notify-setting instances.
        ''' </summary>
        Public Function Copy() As CTargetIp
            Dim objInfo As CTargetIp = New CTargetIp
            With objInfo
                .HostNetwork = Me.HostNetwork
                .HostNode = Me.HostNode
                .CommunityName = Me.CommunityName
                .NotifySetting = Me.NotifySetting.Copy()
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Compares the three strings ordinally, then the notify settings field by field, and
        ''' returns False at the first mismatch. objInfo must be non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTargetIp) As Boolean
            With objInfo
                ' From DoCIAssistNetworkTargetIP
                If (Me.HostNetwork.Equals(.HostNetwork) = False) Then Return False
                If (Me.HostNode.Equals(.HostNode) = False) Then Return False
                If (Me.CommunityName.Equals(.CommunityName) = False) Then Return False
                If (Me.NotifySetting.Equals(.NotifySetting) = False) Then Return False
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' Collection(Listを繰る) 
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObject.Device.AdminSetting.Network.Parameter")> Public Class CTargetIpList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Typed indexer over CollectionBase.List; together with Add, this is what XmlSerializer
        ''' uses to read and rebuild the collection. An index outside 0 to Count-1 throws
        ''' ArgumentOutOfRangeException, and a setter value of Nothing is rejected by CollectionBase
        ''' validation with ArgumentNullException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CTargetIp
            Get
                Return CType(Me.List(index), CTargetIp)
            End Get
            Set(ByVal value As CTargetIp)
                Me.List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Public parameterless constructor, which XmlSerializer needs in order to create the list.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Returns the zero-based position of the appended entry, for example 0 on an empty list;
        ''' Nothing is rejected with ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As CTargetIp) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' Matches by reference, because CTargetIp only overloads Equals; searching for a Copy() of
        ''' an element returns -1.
        ''' </summary>
        Public Function IndexOf(ByVal value As CTargetIp) As Integer
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' index may equal Count, which appends; a negative index or one above Count throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTargetIp)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removes the first slot holding this same instance; CollectionBase throws
        ''' ArgumentException if the instance is not present, and that includes a field-equal copy.
        ''' </summary>
        Public Sub Remove(ByVal value As CTargetIp)
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' Matches by reference, like IndexOf.
        ''' </summary>
        Public Function Contains(ByVal value As CTargetIp) As Boolean
            ' If value is not of type CTargetIp, this will return false.
            Return Me.List.Contains(value)
        End Function


        ''' <summary>
        ''' Clones each entry in order through CTargetIp.Copy, so the new list shares no entry or
        ''' notify-setting object with this one; an empty list gives an empty list.
        ''' </summary>
        Public Function Copy() As CTargetIpList
            Dim objInfo As CTargetIpList = New CTargetIpList
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy())
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' Nothing or a different Count returns False. Otherwise entries are compared pair by pair
        ''' at the same position, so [A, B] against [B, A] is unequal. Each step calls the overload
        ''' on the other list's element, objInfo.Item(i).Equals(Me.Item(i)).
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTargetIpList) As Boolean
            If (objInfo Is Nothing) Then Return False
            If (objInfo.Count <> Me.Count) Then Return False

            For i As Integer = 0 To Me.Count - 1
                If (objInfo.Item(i).Equals(Me.Item(i)) = False) Then Return False
            Next

            Return True
        End Function


    End Class

    ''' <summary>
    ''' CTargetIpと同じ
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObject.Device.AdminSetting.Network.Parameter")> Public Class CTargetIpx
        Inherits System.Object

        ' From DoCIAssistNetworkTargetIP
        Private myHostNetwork As String = String.Empty             ' As System.String
        Private myHostNode As String = String.Empty                ' As System.String
        Private myCommunityName As String = String.Empty           ' As System.String
        ''' <summary>
        ''' Created with the instance, as in CTargetIp, because Copy and Equals call into it.
        ''' </summary>
        Private myNotifySetting As New CTargetIpxNotifySetting

        Public Property HostNetwork() As String
            Get
                Return Me.myHostNetwork
            End Get
            Set(ByVal Value As String)
                Me.myHostNetwork = Value
            End Set
        End Property

        Public Property HostNode() As String
            Get
                Return Me.myHostNode
            End Get
            Set(ByVal Value As String)
                Me.myHostNode = Value
            End Set
        End Property

        Public Property CommunityName() As String
            Get
                Return Me.myCommunityName
            End Get
            Set(ByVal Value As String)
                Me.myCommunityName = Value
            End Set
        End Property

        Public Property NotifySetting() As CTargetIpxNotifySetting
            Get
                Return Me.myNotifySetting
            End Get
            Set(ByVal Value As CTargetIpxNotifySetting)
                Me.myNotifySetting = Value
            End Set
        End Property


        ''' <summary>
        ''' Follows the same steps as CTargetIp.Copy, but the result is a CTargetIpx.
        ''' </summary>
        Public Function Copy() As CTargetIpx
            Dim objInfo As CTargetIpx = New CTargetIpx
            With objInfo
                .HostNetwork = Me.HostNetwork
                .HostNode = Me.HostNode
                .CommunityName = Me.CommunityName
                .NotifySetting = Me.NotifySetting.Copy()
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Accepts only a CTargetIpx. Passing a CTargetIp binds to Object.Equals(Object) instead,
        ''' which compares references, so a CTargetIp and a CTargetIpx with identical fields come
        ''' out unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTargetIpx) As Boolean
            With objInfo
                ' From DoCIAssistNetworkTargetIP
                If (Me.HostNetwork.Equals(.HostNetwork) = False) Then Return False
                If (Me.HostNode.Equals(.HostNode) = False) Then Return False
                If (Me.CommunityName.Equals(.CommunityName) = False) Then Return False
                If (Me.NotifySetting.Equals(.NotifySetting) = False) Then Return False
            End With

            Return True
        End Function


    End Class

    ''' <summary>
    ''' Eleven notification values held as strings that start empty; both CTargetIp and CTargetIpx
    ''' use this type.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObject.Device.AdminSetting.Network.Parameter")> Public Class CTargetIpxNotifySetting
        Inherits System.Object

        ' From DoCIAssistNetworkTargetIP
        Private myServiceCall As String = String.Empty             ' As System.String
        Private myJam As String = String.Empty                     ' As System.String
        Private mySupplyPaper As String = String.Empty             ' As System.String
        Private mySupplyToner As String = String.Empty             ' As System.String
        Private myPmCall As String = String.Empty                  ' As System.String
        Private myJobEnd As String = String.Empty                  ' As System.String
        Private mySupplyStaple As String = String.Empty            ' As System.String
        Private myFinisherOver As String = String.Empty            ' As System.String
        Private myPunchDustRemove As String = String.Empty         ' As System.String
        Private myColdStart As String = String.Empty               ' As System.String
        Private myAuthenticationfailuer As String = String.Empty   ' As System.String

        Public Property ServiceCall() As String
            Get
                Return Me.myServiceCall
            End Get
            Set(ByVal Value As String)
                Me.myServiceCall = Value
            End Set
        End Property

        Public Property Jam() As String
            Get
                Return Me.myJam
            End Get
            Set(ByVal Value As String)
                Me.myJam = Value
            End Set
        End Property

        Public Property SupplyPaper() As String
            Get
                Return Me.mySupplyPaper
            End Get
            Set(ByVal Value As String)
                Me.mySupplyPaper = Value
            End Set
        End Property

        Public Property SupplyToner() As String
            Get
                Return Me.mySupplyToner
            End Get
            Set(ByVal Value As String)
                Me.mySupplyToner = Value
            End Set
        End Property

        Public Property PmCall() As String
            Get
                Return Me.myPmCall
            End Get
            Set(ByVal Value As String)
                Me.myPmCall = Value
            End Set
        End Property

        Public Property JobEnd() As String
            Get
                Return Me.myJobEnd
            End Get
            Set(ByVal Value As String)
                Me.myJobEnd = Value
            End Set
        End Property

        Public Property SupplyStaple() As String
            Get
                Return Me.mySupplyStaple
            End Get
            Set(ByVal Value As String)
                Me.mySupplyStaple = Value
            End Set
        End Property

        Public Property FinisherOver() As String
            Get
                Return Me.myFinisherOver
            End Get
            Set(ByVal Value As String)
                Me.myFinisherOver = Value
            End Set
        End Property

        Public Property PunchDustRemove() As String
            Get
                Return Me.myPunchDustRemove
            End Get
            Set(ByVal Value As String)
                Me.myPunchDustRemove = Value
            End Set
        End Property

        Public Property ColdStart() As String
            Get
                Return Me.myColdStart
            End Get
            Set(ByVal Value As String)
                Me.myColdStart = Value
            End Set
        End Property

        Public Property Authenticationfailuer() As String
            Get
                Return Me.myAuthenticationfailuer
            End Get
            Set(ByVal Value As String)
                Me.myAuthenticationfailuer = Value
            End Set
        End Property

        ''' <summary>
        ''' Copies all eleven strings; because they are immutable, the copy changes independently of
        ''' the original.
        ''' </summary>
        Public Function Copy() As CTargetIpxNotifySetting
            Dim objInfo As CTargetIpxNotifySetting = New CTargetIpxNotifySetting
            With objInfo
                .ServiceCall = Me.ServiceCall
                .Jam = Me.Jam
                .SupplyPaper = Me.SupplyPaper
                .SupplyToner = Me.SupplyToner
                .PmCall = Me.PmCall
                .JobEnd = Me.JobEnd
                .SupplyStaple = Me.SupplyStaple
                .FinisherOver = Me.FinisherOver
                .PunchDustRemove = Me.PunchDustRemove
                .ColdStart = Me.ColdStart
                .Authenticationfailuer = Me.Authenticationfailuer
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Checks the fields in declaration order and returns False at the first one that differs;
        ''' for example, two settings that differ only in Jam stop at the second check.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTargetIpxNotifySetting) As Boolean
            With objInfo
                ' From DoCIAssistNetworkTargetIP
                If (Me.ServiceCall.Equals(.ServiceCall) = False) Then Return False
                If (Me.Jam.Equals(.Jam) = False) Then Return False
                If (Me.SupplyPaper.Equals(.SupplyPaper) = False) Then Return False
                If (Me.SupplyToner.Equals(.SupplyToner) = False) Then Return False
                If (Me.PmCall.Equals(.PmCall) = False) Then Return False
                If (Me.JobEnd.Equals(.JobEnd) = False) Then Return False
                If (Me.SupplyStaple.Equals(.SupplyStaple) = False) Then Return False
                If (Me.FinisherOver.Equals(.FinisherOver) = False) Then Return False
                If (Me.PunchDustRemove.Equals(.PunchDustRemove) = False) Then Return False
                If (Me.ColdStart.Equals(.ColdStart) = False) Then Return False
                If (Me.Authenticationfailuer.Equals(.Authenticationfailuer) = False) Then Return False
            End With

            Return True
        End Function

    End Class

End Namespace
