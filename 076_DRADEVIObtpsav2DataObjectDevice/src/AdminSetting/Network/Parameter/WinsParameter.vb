' Models WINS settings for XML serialization. CWins holds enable and auto-obtain flags as Boolean
' text and a CWinsServerList of CWinsServer entries, each with an index, a priority and an
' address. Copy at each level builds new objects all the way down to the servers. Equals compares
' level by level, and the server list is compared position by position. The list also offers
' linear lookups by Index or Priority that return the first match or Nothing, and CZone pairs a
' desired and a current string under the same Copy and Equals pattern.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' WINS情報
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObject.Device.AdminSetting.Network.Parameter")> Public Class CWins
        Inherits System.Object

        ' From DoCIAssistNetwork
        Private myEnable As String = "False" ' As Boolean
        ''' <summary>
        ''' Both flags are stored as CStr(Boolean) text. IsEnable and IsAutoObtainSetting are hidden
        ''' from the XML and convert through CBool, which throws InvalidCastException for text that
        ''' is neither a Boolean word nor a number, such as String.Empty.
        ''' </summary>
        Private myAutoObtainSetting As String = CStr(False) ' As Boolean
        ''' <summary>
        ''' Created with the object because Copy and Equals call into it.
        ''' </summary>
        Private myWinsServerList As New CWinsServerList

        ''' <summary>
        ''' A limit exposed for callers; nothing in this file reads it, and the list's Add accepts
        ''' any count.
        ''' </summary>
        Public Const WinsServerList_MAX As Integer = 2

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property AutoObtainSetting() As String
            Get
                Return Me.myAutoObtainSetting
            End Get
            Set(ByVal Value As String)
                Me.myAutoObtainSetting = Value
            End Set
        End Property

        Public Property WinsServerList() As CWinsServerList
            Get
                Return Me.myWinsServerList
            End Get
            Set(ByVal Value As CWinsServerList)
                Me.myWinsServerList = Value
            End Set
        End Property

        ''' <summary>
        ''' WinsServerList goes through CWinsServerList.Copy, which copies each CWinsServer, so
        ''' edits to the copy's servers leave this object's list untouched.
        ''' </summary>
        Public Function Copy() As CWins
            Dim objInfo As CWins = New CWins
            With objInfo
                .Enable = Me.Enable
                .AutoObtainSetting = Me.AutoObtainSetting
                .WinsServerList = Me.WinsServerList.Copy()
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' The flags compare as text, so Enable "True" and "true" differ although IsEnable reads
        ''' True for both; the server list must match entry for entry in the same order.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWins) As Boolean
            With objInfo
                ' From DoCIAssistNetwork
                If (Me.Enable.Equals(.Enable) = False) Then Return False
                If (Me.AutoObtainSetting.Equals(.AutoObtainSetting) = False) Then Return False
                If (Me.WinsServerList.Equals(.WinsServerList) = False) Then Return False
            End With

            Return True
        End Function

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False", matching the form of the field default.
                Me.myEnable = CStr(Value)
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsAutoObtainSetting() As Boolean
            Get
                Return CBool(Me.myAutoObtainSetting)
            End Get
            Set(ByVal Value As Boolean)
                Me.myAutoObtainSetting = CStr(Value)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' WINSサーバー情報
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObject.Device.AdminSetting.Network.Parameter")> Public Class CWinsServer
        Inherits System.Object

        ' From DoCIAssistNetwork
        Private myIndex As String = String.Empty              ' As System.String
        Private myPriority As String = String.Empty           ' As System.String
        Private myIpAddress As String = String.Empty          ' As System.String

        ''' <summary>
        ''' The named Priority values; the setter stores any string, and GetItemByPriority matches
        ''' whatever text was stored.
        ''' </summary>
        Public Const Priority_Primary As String = "Primary"
        Public Const Priority_Secondary As String = "Secondary"

        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property

        Public Property Priority() As String
            Get
                Return Me.myPriority
            End Get
            Set(ByVal Value As String)
                Me.myPriority = Value
            End Set
        End Property

        Public Property IpAddress() As String
            Get
                Return Me.myIpAddress
            End Get
            Set(ByVal Value As String)
                Me.myIpAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' All three fields are immutable strings, so a field-wise copy is fully independent of the
        ''' original.
        ''' </summary>
        Public Function Copy() As CWinsServer
            Dim objInfo As CWinsServer = New CWinsServer
            With objInfo
                .Index = Me.Index
                .Priority = Me.Priority
                .IpAddress = Me.IpAddress
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Index, Priority and IpAddress must all match ordinally, checked in that order; objInfo
        ''' must be non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWinsServer) As Boolean
            With objInfo
                ' From DoCIAssistNetwork
                If (Me.Index.Equals(.Index) = False) Then Return False
                If (Me.Priority.Equals(.Priority) = False) Then Return False
                If (Me.IpAddress.Equals(.IpAddress) = False) Then Return False
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' Collection(Listを繰る) 
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObject.Device.AdminSetting.Network.Parameter")> Public Class CWinsServerList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Typed indexer that, together with Add, XmlSerializer uses for this collection. An index
        ''' outside 0 to Count-1 throws ArgumentOutOfRangeException, and Nothing is rejected by
        ''' CollectionBase validation.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CWinsServer
            Get
                Return CType(Me.List(index), CWinsServer)
            End Get
            Set(ByVal value As CWinsServer)
                Me.List(index) = value
            End Set
        End Property

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Returns the zero-based position of the new entry; Nothing throws ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As CWinsServer) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' Matches by reference, because CWinsServer overloads Equals without overriding
        ''' Object.Equals; a field-equal copy returns -1.
        ''' </summary>
        Public Function IndexOf(ByVal value As CWinsServer) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CWinsServer)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Uses the same reference match as IndexOf; CollectionBase throws ArgumentException when
        ''' the instance is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As CWinsServer)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CWinsServer) As Boolean
            ' If value is not of type CWinsServer, this will return false.
            Return Me.List.Contains(value)
        End Function


        ''' <summary>
        ''' Clones each server in order, so the result shares no CWinsServer with this list.
        ''' </summary>
        Public Function Copy() As CWinsServerList
            Dim objInfo As CWinsServerList = New CWinsServerList
            For intListIndex As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(intListIndex).Copy())
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' Nothing or a different Count returns False. Otherwise entries are compared in order, so
        ''' primary-then-secondary against secondary-then-primary is unequal even when the servers
        ''' are the same.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWinsServerList) As Boolean
            If (objInfo Is Nothing) Then Return False
            If (objInfo.Count <> Me.Count) Then Return False

            For intListIndex As Integer = 0 To Me.Count - 1
                If (objInfo.Item(intListIndex).Equals(Me.Item(intListIndex)) = False) Then Return False
            Next

            Return True
        End Function

        ''' <summary>
        ''' Indexから索引する
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As CWinsServer
            ' Scans from the start and returns the first entry whose Index equals _Index under VB
            ' string =, which treats Nothing and String.Empty as equal. For entries with Index "1"
            ' and "2", a lookup of "2" returns the second. With no match or an empty list the
            ' result is Nothing, and a later entry with a duplicate Index is never reached.
            For intListIndex As Integer = 0 To Me.Count - 1
                If Me.Item(intListIndex).Index = _Index Then Return Me.Item(intListIndex)
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' 優先度から索引する
        ''' </summary>
        Public Function GetItemByPriority(ByVal _Priority As String) As CWinsServer
            ' The same scan, keyed on Priority; for example, GetItemByPriority(Priority_Secondary)
            ' returns the first entry stored with "Secondary", and callers must handle Nothing.
            For intListIndex As Integer = 0 To Me.Count - 1
                If Me.Item(intListIndex).Priority = _Priority Then Return Me.Item(intListIndex)
            Next
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' DNSドメイン名
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObject.Device.AdminSetting.Network.Parameter")> Public Class CZone
        Inherits System.Object

        ' From DoCIAssistNetwork
        Private myDesired As String = String.Empty                 ' As System.String
        Private myCurrent As String = String.Empty                 ' As System.String


        Public Property Desired() As String
            Get
                Return Me.myDesired
            End Get
            Set(ByVal Value As String)
                Me.myDesired = Value
            End Set
        End Property

        Public Property Current() As String
            Get
                Return Me.myCurrent
            End Get
            Set(ByVal Value As String)
                Me.myCurrent = Value
            End Set
        End Property

        ''' <summary>
        ''' Both fields are immutable strings, so the copy is independent of the original.
        ''' </summary>
        Public Function Copy() As CZone
            Dim objInfo As CZone = New CZone
            With objInfo
                .Desired = Me.Desired
                .Current = Me.Current
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' An instance with the same Desired but a different Current passes the first check and
        ''' returns False at the second; objInfo must be non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CZone) As Boolean
            With objInfo
                ' From DoCIAssistNetwork
                If (Me.Desired.Equals(.Desired) = False) Then Return False
                If (Me.Current.Equals(.Current) = False) Then Return False
            End With

            Return True
        End Function
    End Class

End Namespace
