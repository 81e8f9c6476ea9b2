' Holds a server settings group whose two switches are stored as the strings "True" or "False" for
' XML. Boolean views over the same fields are left out of serialisation. The server list is a
' nested collection serialised as Server elements. Copy and Equals walk the four stored values in
' the same order and hand the list to its own Copy and Equals.
Namespace AdminSetting.Network.Parameter
    ''' Wins
    ''' <summary>
    ''' Wins 情報[#12]
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="Wins")> _
    Public Class CWins
        Private myEnable As String = "False"
        ''' <summary>
        ''' Initialised from the Boolean False, which the implicit conversion turns into the string
        ''' "False", so both switches start with the same text.
        ''' </summary>
        Private myAutoObtainSetting As String = False
        Private myWinsServerList As New CWinsServerList
        ''' <summary>
        ''' Starts as "BNode"; a constant may be referenced before its declaration.
        ''' </summary>
        Private myNodeType As String = WinsNodeType_B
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
        ''' Serialises as a WinsServerList element whose children are Server elements of type
        ''' CWinsServer, all without namespace qualification.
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
        ''' Overloads keeps Object.Equals(Object) in place alongside this typed version. Strings
        ''' compare case-sensitively, so the Enable values "false" and "False" differ here even
        ''' though IsEnable reads False for both.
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
        ''' <summary>
        ''' Reads convert the stored string to Boolean: "True" or "False" works, but text such as
        ''' "On" throws InvalidCastException. Writes store "True" or "False", and XmlIgnore leaves
        ''' Enable as the only serialised form.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = Value
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsAutoObtainSetting() As Boolean
            Get
                Return Me.myAutoObtainSetting
            End Get
            Set(ByVal Value As Boolean)
                Me.myAutoObtainSetting = Value
            End Set
        End Property

    End Class
End Namespace
