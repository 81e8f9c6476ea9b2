' Keeps an enable flag as text and two nested objects, a CPortList and a CWebDavServerSetting, for
' XmlSerializer under the type name Http. The constructor creates both nested objects so Copy and
' Equals can call into them; Copy fills the new instance with what each nested type's Copy
' returns, and Equals compares the flag and then each nested object, stopping at the first
' difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="Http")> _
    Public Class CHttp

#Region "変数"
        ''' <summary>
        ''' Stored as text with the default "False"; this class offers no Boolean view of it.
        ''' </summary>
        Private myEnable As String
        Private myPortList As Parameter.CPortList
        Private myWebDavServerSetting As Parameter.CWebDavServerSetting

#End Region

#Region "プロパティ"
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' The setter keeps the given reference, so caller and this object share one CPortList
        ''' until Copy is used.
        ''' </summary>
        Public Property PortList() As Parameter.CPortList
            Get
                Return Me.myPortList
            End Get
            Set(ByVal value As Parameter.CPortList)
                Me.myPortList = value
            End Set
        End Property
        Public Property WebDavServerSetting() As Parameter.CWebDavServerSetting
            Get
                Return Me.myWebDavServerSetting
            End Get
            Set(ByVal value As Parameter.CWebDavServerSetting)
                Me.myWebDavServerSetting = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        Public Sub New()
            Me.myEnable = "False"
            Me.myPortList = New Parameter.CPortList()
            Me.myWebDavServerSetting = New Parameter.CWebDavServerSetting()
        End Sub
#End Region

#Region "コピー"
        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CHttp
            Dim obj As New CHttp()
            With obj
                .Enable = Me.Enable
                .PortList = Me.PortList.Copy()
                .WebDavServerSetting = Me.WebDavServerSetting.Copy()
            End With
            Return obj
        End Function
#End Region

#Region "比較"
        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CHttp) As Boolean
            ' objInfo must not be Nothing; Enable is compared as ordinal, case-sensitive text and
            ' the nested objects through their own Equals.
            With objInfo
                'Enable
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                'PortList
                If Not Me.PortList.Equals(.PortList) Then
                    Return False
                End If
                'WebDavServerSetting
                If Not Me.WebDavServerSetting.Equals(.WebDavServerSetting) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
