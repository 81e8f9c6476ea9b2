' Defines the WINS client settings and a Zone setting as XML-serializable data objects. CWins
' holds the enable and auto-obtain flags as text with Boolean views, a node type, and a
' CWinsServerList of CWinsServer entries. The list is a CollectionBase that serializes its items
' as Server elements. Each class has a Copy that clones nested objects through their own Copy, and
' an Equals overload that compares field by field; the list compares its items pairwise in order.
' CZone stands apart: a pair of strings with the same Copy and Equals pattern.
Namespace AdminSetting.Network.Parameter

    ''' Wins
    ''' <summary>
    ''' Wins 情報[#12]
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="Wins")> _
    Public Class CWins
        ''' <summary>
        ''' Held as text. IsEnable converts it to and from Boolean with Visual Basic's implicit
        ''' conversions, so the setter stores "True" or "False".
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' The Boolean False is converted implicitly, so the field starts as the text "False",
        ''' matching myEnable.
        ''' </summary>
        Private myAutoObtainSetting As String = False
        Private myWinsServerList As New CWinsServerList
        Private myNodeType As String = WinsNodeType_B
        ''' <summary>
        ''' Nothing in CWinsServerList checks its count against this value.
        ''' </summary>
        Public Const WinsServerList_MAX As Integer = 2
        Public Const WinsNodeType_B As String = "BNode"
        Public Const WinsNodeType_P As String = "PNode"
        Public Const WinsNodeType_H As String = "HNode"
        Public Const WinsNodeType_M As String = "MNode"

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        Public Property AutoObtainSetting() As String
            Get
                Return Me.myAutoObtainSetting
            End Get
            Set(ByVal value As String)
                Me.myAutoObtainSetting = value
            End Set
        End Property


        ''' <summary>
        ''' Serializes the list as an unqualified WinsServerList element whose children are Server
        ''' elements, each read back as a CWinsServer.
        ''' </summary>
        <Xml.Serialization.XmlArray([Form]:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        <Xml.Serialization.XmlArrayItem(ElementName:="Server" _
                                            , Type:=GetType(CWinsServer) _
                                            , [Form]:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property WinsServerList() As CWinsServerList
            Get
                Return Me.myWinsServerList
            End Get
            Set(ByVal Value As CWinsServerList)
                Me.myWinsServerList = Value
            End Set
        End Property


        Public Property NodeType() As String
            Get
                Return Me.myNodeType
            End Get
            Set(ByVal Value As String)
                Me.myNodeType = Value
            End Set
        End Property

        Public Sub New()
        End Sub
        ''' <summary>
        ''' The server list is cloned through CWinsServerList.Copy, which also copies every server.
        ''' Edits to the clone's servers therefore leave the source unchanged.
        ''' </summary>
        Public Function Copy() As CWins
            Dim wins As New CWins
            With wins
                .Enable = Me.Enable
                .AutoObtainSetting = Me.AutoObtainSetting
                .WinsServerList = Me.WinsServerList.Copy
                .NodeType = Me.NodeType
            End With
            Return wins
        End Function
        ''' <summary>
        ''' Compares the two flags and the node type as ordinal text, and the server list through
        ''' its own order-sensitive Equals. The argument and this instance's strings must be
        ''' non-null.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWins) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.AutoObtainSetting.Equals(.AutoObtainSetting) Then
                    Return False
                End If
                If Not Me.WinsServerList.Equals(.WinsServerList) Then
                    Return False
                End If
                If Not Me.NodeType.Equals(.NodeType) Then
                    Return False
                End If
            End With
            Return True
        End Function
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Relies on Visual Basic's implicit String-to-Boolean conversion, so the stored
                ' text must be one that conversion accepts, such as the "True" or "False" that
                ' this setter writes.
                Return Me.myEnable
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = Value
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsAutoObtainSetting() As Boolean
            Get
                ' Uses the same implicit conversion as IsEnable, applied to the auto-obtain text.
                Return Me.myAutoObtainSetting
            End Get
            Set(ByVal Value As Boolean)
                Me.myAutoObtainSetting = Value
            End Set
        End Property

    End Class


    ''' WinsServer
    ''' <summary>
    ''' Wins Server 情報[#12]
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="Server")> _
    Public Class CWinsServer
        ''' <summary>
        ''' Index is the key that GetItemByIndex searches on, and nothing in this class or the list
        ''' keeps it unique.
        ''' </summary>
        Private myIndex As String = ""
        Private myPriority As String = ""
        Private myIpAddress As String = ""
        Public Const Priority_Primary As String = "Primary"
        Public Const Priority_Secondary As String = "Secondary"

        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property

        Public Property Priority() As String
            Get
                Return Me.myPriority
            End Get
            Set(ByVal value As String)
                Me.myPriority = value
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

        Public Sub New()
        End Sub
        Public Function Copy() As CWinsServer
            Dim winsServer As New CWinsServer
            With winsServer
                .Index = Me.Index
                .Priority = Me.Priority
                .IpAddress = Me.IpAddress
            End With
            Return winsServer
        End Function
        ''' <summary>
        ''' Ordinal comparison of Index, Priority and IpAddress. The argument and all three fields
        ''' on this instance must be non-null.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWinsServer) As Boolean
            With objInfo
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If
                If Not Me.Priority.Equals(.Priority) Then
                    Return False
                End If
                If Not Me.IpAddress.Equals(.IpAddress) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' CWinsServerList
    ''' <summary>
    ''' CWinsServerList クラス
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="ServerList")> _
    Public Class CWinsServerList
        Inherits CollectionBase

        <Xml.Serialization.XmlElement(ElementName:="Server")> _
        Default Public Property Item(ByVal index As Integer) As CWinsServer
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException. The cast
                ' holds for items added through this class's typed members.
                Return DirectCast(List(index), CWinsServer)
            End Get
            Set(ByVal value As CWinsServer)
                List(index) = value
            End Set
        End Property
        ''' <summary>
        ''' Returns the zero-based position of the new item, as IList.Add does.
        ''' </summary>
        Public Function Add(ByVal value As CWinsServer) As Integer
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' Like Contains and Remove, this matches by reference, because the underlying list calls
        ''' Equals(Object) and CWinsServer only adds a typed overload. A value-equal copy of a
        ''' server is not found.
        ''' </summary>
        Public Function IndexOf(ByVal value As CWinsServer) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CWinsServer)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CWinsServer)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CWinsServer) As Boolean
            Return List.Contains(value)
        End Function
        ''' <summary>
        ''' Builds a new list and adds a Copy of each server in order, so the clone shares no server
        ''' objects. An empty list gives an empty clone.
        ''' </summary>
        Public Function Copy() As CWinsServerList
            Dim winsServerList As New CWinsServerList
            For i As Integer = 0 To Me.Count - 1
                winsServerList.Add(Me(i).Copy)
            Next
            Return winsServerList
        End Function
        ''' <summary>
        ''' Nothing is never equal. Items are compared by position using CWinsServer's typed Equals,
        ''' so the same two servers in swapped order, Primary then Secondary versus Secondary then
        ''' Primary, are not equal. Two empty lists are equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWinsServerList) As Boolean
            If objInfo Is Nothing Then
                Return False
            Else
                If objInfo.Count <> Me.Count Then
                    Return False
                Else
                    For i As Integer = 0 To Me.Count - 1
                        If Not objInfo.Item(i).Equals(Me(i)) Then
                            Return False
                        End If
                    Next
                End If
            End If
            Return True
        End Function
        ''' <summary>
        ''' Linear scan that returns the first server whose Index equals the argument under Visual
        ''' Basic string comparison, or Nothing if there is none. With Index values "1" and "2",
        ''' passing "2" returns the second entry; a later entry with a duplicate Index is never
        ''' reached.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As CWinsServer
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).Index = _Index Then
                    Return Me.Item(i)
                End If
            Next
            Return Nothing
        End Function
        ''' <summary>
        ''' Same first-match scan, on Priority. GetItemByPriority(Priority_Secondary) returns
        ''' Nothing when the list holds only a Primary entry.
        ''' </summary>
        Public Function GetItemByPriority(ByVal _Priority As String) As CWinsServer
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).Priority = _Priority Then
                    Return Me.Item(i)
                End If
            Next
            Return Nothing
        End Function


    End Class

    ''' Zone
    ''' <summary>
    ''' Zone 情報
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="Zone")> _
    Public Class CZone
        Private myDesired As String = ""
        Private myCurrent As String = ""

        Public Property Desired() As String
            Get
                Return Me.myDesired
            End Get
            Set(ByVal value As String)
                Me.myDesired = value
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

        Public Sub New()
        End Sub
        Public Function Copy() As CZone
            Dim zone As New CZone
            With zone
                .Desired = Me.Desired
                .Current = Me.Current
            End With
            Return zone
        End Function
        ''' <summary>
        ''' Desired and Current are plain strings compared as ordinal text. The argument and both
        ''' values on this instance must be non-null.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CZone) As Boolean
            With objInfo
                If Not Me.Desired.Equals(.Desired) Then
                    Return False
                End If
                If Not Me.Current.Equals(.Current) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
