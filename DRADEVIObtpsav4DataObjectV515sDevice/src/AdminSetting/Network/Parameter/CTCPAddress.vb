' Holds one TCP/IP address setting as an XML-serializable object: a definition-method string, an
' auto-configuration list, and address, subnet mask and gateway strings. The constructor fills
' every field, so a new instance can be copied and compared at once. Copy builds a fresh instance
' field by field. Equals walks the same fields in the same order and stops at the first
' difference. A field added later has to be set in the constructor, Copy and Equals alike.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
''' <summary>
''' XmlSerializer takes this type's XML namespace from this attribute, writes the public read/write
''' properties as elements, and calls the public parameterless constructor when reading.
''' </summary>
<XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
Public Class CTCPAddress

#Region "Member"
    Private myIpDefinitionMethod As String  'IPアドレス定義用
    Private myAutoConfigList As CAutoConfigList 'TCP Auto Configuration
    Private myIpAddress As String   'IPアドレス入力用
    Private mySubnetmask As String  'Subnetmask入力用
    Private myGateway As String    'ゲートウェイアドレス入力用
#End Region

    ''' <summary>IP定義メソッドタイプ(直接入力, 自動設定)</summary>
    Public Const IpDefinitionMethod_Direct As String = "Direct"
    Public Const IpDefinitionMethod_Auto As String = "Auto"

#Region "Constructor"
    Public Sub New()
        'メンバの初期化
        myIpDefinitionMethod = CTCPAddress.IpDefinitionMethod_Auto
        myAutoConfigList = New CAutoConfigList

        myIpAddress = ""
        mySubnetmask = ""
        myGateway = ""


    End Sub
#End Region

#Region "DataProperty"
    Public Property IpDefinitionMethod() As String
        Get
            Return myIpDefinitionMethod
        End Get
        Set(ByVal Value As String)
            Me.myIpDefinitionMethod = Value
        End Set
    End Property

    Public Property AutoConfigList() As CAutoConfigList
        Get
            Return Me.myAutoConfigList
        End Get
        Set(ByVal value As CAutoConfigList)
            Me.myAutoConfigList = value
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
    Public Property Subnetmask() As String
        Get
            Return Me.mySubnetmask
        End Get
        Set(ByVal Value As String)
            Me.mySubnetmask = Value
        End Set
    End Property
    Public Property Gateway() As String
        Get
            Return Me.myGateway
        End Get
        Set(ByVal Value As String)
            Me.myGateway = Value
        End Set
    End Property

#End Region

#Region "Copy"
    ''' <summary>
    ''' インスタンスを複製し返却する
    ''' </summary>
    ''' <returns>複製したインスタンス</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CTCPAddress
        'インスタンス生成
        Dim objCopy As New CTCPAddress()

        With objCopy
            .IpDefinitionMethod = Me.IpDefinitionMethod
            ' The copy receives the result of AutoConfigList.Copy rather than this instance's own
            ' reference. The strings need no such step because .NET strings are immutable.
            .AutoConfigList = Me.AutoConfigList.Copy
            .IpAddress = Me.IpAddress
            .Subnetmask = Me.Subnetmask
            .Gateway = Me.Gateway
        End With

        Return objCopy

    End Function
#End Region

#Region "Equals"

    ''' <summary>
    ''' Precondition: objInfo and every string field on both sides must not be Nothing, or the first
    ''' Equals call on a Nothing reference throws NullReferenceException. String.Equals is ordinal
    ''' and case-sensitive, so IpDefinitionMethod "Auto" against "auto" returns False at the first
    ''' check.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CTCPAddress) As Boolean

        'On MSした場合、型付変数に代入する
        Dim objComp As CTCPAddress = objInfo

        If Me.IpDefinitionMethod.Equals(objComp.IpDefinitionMethod) = False Then
            Return False
        End If

        If Me.AutoConfigList.Equals(objComp.AutoConfigList) = False Then
            Return False
        End If

        If Me.IpAddress.Equals(objComp.IpAddress) = False Then
            Return False
        End If

        If Me.Subnetmask.Equals(objComp.Subnetmask) = False Then
            Return False
        End If

        If Me.Gateway.Equals(objComp.Gateway) = False Then
            Return False
        End If

        'すべて一致した場合
        objComp = Nothing
        Return True

    End Function

#End Region
End Class
End Namespace
