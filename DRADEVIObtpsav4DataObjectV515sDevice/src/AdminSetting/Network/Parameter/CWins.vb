' Holds WINS settings: enable and auto-obtain switches stored as the text "True"/"False", a node
' type name, and a list of server entries serialised as unqualified Server elements. The Boolean
' views convert the text with CBool and CStr. Copy builds a new list through CWinsServerList.Copy,
' so the two objects share no list or server objects. Equals compares the fields in order and
' hands the list to CWinsServerList.Equals, which compares entries by position.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
<XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
Public Class CWins

#Region "Const"
    ''' <summary>
    ''' Const max WinsServerList Item 
    ''' </summary>
    Public Const WinsServerList_MAX As Integer = 2

    ''' <summary>
    ''' Const value for node type string
    ''' </summary>
    Public Const WinsNodeType_B As String = "BNode"
    Public Const WinsNodeType_P As String = "PNode"
    Public Const WinsNodeType_H As String = "HNode"
    Public Const WinsNodeType_M As String = "MNode"
#End Region

#Region "Property"
    Private myEnable As String
    ''' <summary>
    ''' Enable or disable WINS server on device
    ''' </summary>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property
    Private myAutoObtainSetting As String
    Public Property AutoObtainSetting() As String
        Get
            Return myAutoObtainSetting
        End Get
        Set(ByVal Value As String)
            myAutoObtainSetting = Value
        End Set
    End Property
    ''' <summary>
    ''' The list starts empty, so WinsServerList is never Nothing on a new object. If Nothing is
    ''' assigned, Copy and Equals on this object will throw.
    ''' </summary>
    Private myWinsServerList As New CWinsServerList
    ''' <summary>
    ''' list wins servers
    ''' </summary>
    <XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    <XmlArrayItem(ElementName:="Server", Type:=GetType(CWinsServer), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property WinsServerList() As CWinsServerList
        Get
            Return myWinsServerList
        End Get
        Set(ByVal Value As CWinsServerList)
            myWinsServerList = Value
        End Set
    End Property
    Private myNodeType As String
    ''' <summary>
    ''' Node type 
    ''' </summary>
    Public Property NodeType() As String
        Get
            Return myNodeType
        End Get
        Set(ByVal Value As String)
            myNodeType = Value
        End Set
    End Property
#End Region

#Region "Constructor"
    ''' <summary>
    ''' myAutoObtainSetting is given a Boolean, which VB converts to the text "False". Both switches
    ''' therefore start in a form CBool reads back as False, and the node type starts as B-node.
    ''' </summary>
    Public Sub New()
        myEnable = "False"
        myAutoObtainSetting = False
        myNodeType = WinsNodeType_B
    End Sub
#End Region

#Region "Copy"
    Public Overloads Function Copy() As CWins
        Dim objInfo As New CWins()

        With objInfo
            .Enable = Enable
            .AutoObtainSetting = AutoObtainSetting
            .WinsServerList = WinsServerList.Copy()
            .NodeType = NodeType
        End With

        Return objInfo
    End Function
#End Region

#Region "Equal"
    ''' <summary>
    ''' Each field is compared with ordinal, case-sensitive String.Equals, so "False" and "false"
    ''' differ even though IsEnable reads both as False. This object's string fields and objInfo
    ''' must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CWins) As Boolean
        With objInfo
            If Not Enable.Equals(.Enable) Then Return False
            If Not AutoObtainSetting.Equals(.AutoObtainSetting) Then Return False
            If Not WinsServerList.Equals(.WinsServerList) Then Return False
            If Not NodeType.Equals(.NodeType) Then Return False
        End With
        Return True
    End Function
#End Region

#Region "XmlIgnore methods"

    ' Version 4.0
    ' XmlIgnore method
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' CBool accepts "True"/"False" in any case, and numeric text too: "0" is False and
            ' other numbers are True. Nothing, "" or other text makes it throw
            ' InvalidCastException.
            Return (CBool(myEnable))
        End Get
        Set(ByVal Value As Boolean)
            ' CStr(True) gives "True", so a Boolean set always leaves text that CBool can read
            ' back.
            myEnable = CStr(Value)
        End Set
    End Property

    ' Version 4.0
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsAutoObtainSetting() As Boolean
        Get
            ' Same conversion as IsEnable, applied to AutoObtainSetting.
            Return (CBool(myAutoObtainSetting))
        End Get
        Set(ByVal Value As Boolean)
            myAutoObtainSetting = CStr(Value)
        End Set
    End Property


#End Region

End Class
End Namespace
