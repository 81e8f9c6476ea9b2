' Holds the WINS settings for XML serialization: enable and auto-obtain flags stored as
' "True"/"False" text, a server list and a node type. IsEnable and IsAutoObtainSetting are
' XmlIgnore Boolean views that rely on implicit String/Boolean conversion. Copy gives the copy its
' own server list through CWinsServerList.Copy; Equals compares the strings exactly and the list
' element by element.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter
Imports System.Xml.Schema
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
<XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
Public Class CWins

    Public Sub New()
        MyBase.New()
    End Sub
    Public Shadows Function Copy() As CWins
        Dim _Obj As New CWins
        With _Obj
            .Enable = Me.Enable
            .AutoObtainSetting = Me.AutoObtainSetting
            .WinsServerList = Me.WinsServerList.Copy
            .NodeType = Me.NodeType
        End With
        Return _Obj
    End Function

    Public Shadows Function Equals(ByVal objInfo As CWins) As Boolean
        With objInfo
            If Not (Me.Enable.Equals(.Enable)) Then Return False
            If Not (Me.AutoObtainSetting.Equals(.AutoObtainSetting)) Then Return False
            If Not (Me.WinsServerList.Equals(.WinsServerList)) Then Return False
            If Not (Me.NodeType.Equals(.NodeType)) Then Return False
        End With
        Return True
    End Function

#Region "Property"
    Private myEnable As String = "False"
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property
    ''' <summary>
    ''' The getter converts the text implicitly: "True"/"false" parse ignoring case, numeric text
    ''' counts nonzero as True, and anything else raises InvalidCastException. The setter stores
    ''' "True" or "False".
    ''' </summary>
    <XmlIgnoreAttribute()> _
    Public Property IsEnable() As Boolean
        Get
            Return myEnable
        End Get
        Set(ByVal value As Boolean)
            myEnable = value
        End Set
    End Property

    ''' <summary>
    ''' The literal False is stored as the string "False", the same text the IsAutoObtainSetting
    ''' setter writes.
    ''' </summary>
    Private myAutoObtainSetting As String = False
    Public Property AutoObtainSetting() As String
        Get
            Return myAutoObtainSetting
        End Get
        Set(ByVal value As String)
            myAutoObtainSetting = value
        End Set
    End Property
    <XmlIgnoreAttribute()> _
    Public Property IsAutoObtainSetting() As Boolean
        Get
            Return myAutoObtainSetting
        End Get
        Set(ByVal value As Boolean)
            myAutoObtainSetting = value
        End Set
    End Property

    Private myWinsServerList As CWinsServerList = New CWinsServerList
    ''' <summary>
    ''' Serializes as a WinsServerList element with one unqualified Server child per entry, so the
    ''' child elements carry no namespace.
    ''' </summary>
    <XmlArrayItem("Server", GetType(CWinsServer), Form:=XmlSchemaForm.Unqualified), XmlArray(Form:=XmlSchemaForm.Unqualified)> _
    Public Property WinsServerList() As CWinsServerList
        Get
            Return myWinsServerList
        End Get
        Set(ByVal value As CWinsServerList)
            myWinsServerList = value
        End Set
    End Property

    ''' <summary>
    ''' Limit of 2 entries for the server list; CWinsServerList.Add itself does not check it.
    ''' </summary>
    Public Const WinsServerList_MAX As Integer = 2

    ''' <summary>
    ''' New settings start as the B node type; NodeType holds one of the four WinsNodeType constants
    ''' below as text.
    ''' </summary>
    Private myNodeType As String = WinsNodeType_B
    Public Property NodeType() As String
        Get
            Return myNodeType
        End Get
        Set(ByVal value As String)
            myNodeType = value
        End Set
    End Property

    Public Const WinsNodeType_B As String = "BNode"
    Public Const WinsNodeType_P As String = "PNode"
    Public Const WinsNodeType_H As String = "HNode"
    Public Const WinsNodeType_M As String = "MNode"

#End Region
End Class
End Namespace
