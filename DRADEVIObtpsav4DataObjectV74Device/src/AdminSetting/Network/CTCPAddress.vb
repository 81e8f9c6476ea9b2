' Holds one address setup as plain strings: how the address is obtained, an
' automatic-configuration list, and the address, subnet mask and gateway text.
' System.Xml.Serialization writes the public read/write properties, and XmlType puts the type in a
' fixed XML namespace, so every value sits behind a get/set pair. Copy and the typed Equals go
' through the same five members in the same order. No setter checks or converts what it is given.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

        ''' <summary>
        ''' IPｱﾄﾞﾚｽ
        ''' </summary>
        ''' <remarks></remarks>
        <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
        Public Class CTCPAddress

            ''' <summary>
            ''' IPｱﾄﾞﾚｽ取得方法
            ''' </summary>
            ''' <remarks></remarks>
            Private myIpDefinitionMethod As String = IpDefinitionMethod_Auto
            ''' <summary>
            ''' IPｱﾄﾞﾚｽ取得の設定[Auto]
            ''' </summary>
            ''' <remarks></remarks>
            Private myAutoConfigList As New CAutoConfigList
            ''' <summary>
            ''' IPｱﾄﾞﾚｽ
            ''' </summary>
            ''' <remarks></remarks>
            Private myIpAddress As String = ""
            ''' <summary>
            ''' サブネットマスク
            ''' </summary>
            ''' <remarks></remarks>
            Private mySubnetmask As String = ""
            ''' <summary>
            ''' ゲートウェイ
            ''' </summary>
            ''' <remarks></remarks>
            Private myGateway As String = ""
            ''' <summary>[IPｱﾄﾞﾚｽ取得方法]：手動入力</summary>
            Public Const IpDefinitionMethod_Direct As String = "Direct"
            ''' <summary>[IPｱﾄﾞﾚｽ取得方法]：自動取得</summary>
            Public Const IpDefinitionMethod_Auto As String = "Auto"

            ''' <summary>
            ''' IPｱﾄﾞﾚｽ取得方法
            ''' </summary>
            ''' <value>IPｱﾄﾞﾚｽ取得方法</value>
            ''' <returns>IPｱﾄﾞﾚｽ取得方法</returns>
            ''' <remarks></remarks>
            Public Property IpDefinitionMethod() As String
                Get
                    ' A new instance reports IpDefinitionMethod_Auto until a caller stores
                    ' something else. The field is not limited to the two constants, so any string
                    ' read from XML comes back unchanged.
                    Return (Me.myIpDefinitionMethod)
                End Get
                Set(ByVal Value As String)
                    ' Stores the value as given, including Nothing. A Nothing stored here raises
                    ' NullReferenceException when Equals reaches this member.
                    Me.myIpDefinitionMethod = Value
                End Set
            End Property
            ''' <summary>
            ''' IPｱﾄﾞﾚｽ取得の設定[Auto]
            ''' </summary>
            ''' <value>AutoConfigList</value>
            ''' <returns>AutoConfigList</returns>
            ''' <remarks></remarks>
            Public Property AutoConfigList() As CAutoConfigList
                Get
                    ' Each instance starts with its own new CAutoConfigList, so two new
                    ' CTCPAddress objects share a list only if a caller assigns the same reference
                    ' through the setter.
                    Return (Me.myAutoConfigList)
                End Get
                Set(ByVal Value As CAutoConfigList)
                    ' Assigns the reference, not a copy, so the caller and this object see each
                    ' other's changes to the list; Copy is the way to get a separate one.
                    Me.myAutoConfigList = Value
                End Set
            End Property
            ''' <summary>
            ''' IPｱﾄﾞﾚｽ
            ''' </summary>
            ''' <value>IPｱﾄﾞﾚｽ</value>
            ''' <returns>IPｱﾄﾞﾚｽ</returns>
            ''' <remarks></remarks>
            Public Property IpAddress() As String
                Get
                    Return (Me.myIpAddress)
                End Get
                Set(ByVal Value As String)
                    Me.myIpAddress = Value
                End Set
            End Property
            ''' <summary>
            ''' サブネットマスク
            ''' </summary>
            ''' <value>サブネットマスク</value>
            ''' <returns>サブネットマスク</returns>
            ''' <remarks></remarks>
            Public Property Subnetmask() As String
                Get
                    Return (Me.mySubnetmask)
                End Get
                Set(ByVal Value As String)
                    Me.mySubnetmask = Value
                End Set
            End Property
            ''' <summary>
            ''' ゲートウェイ
            ''' </summary>
            ''' <value>ゲートウェイ</value>
            ''' <returns>ゲートウェイ</returns>
            ''' <remarks></remarks>
            Public Property Gateway() As String
                Get
                    Return (Me.myGateway)
                End Get
                Set(ByVal Value As String)
                    Me.myGateway = Value
                End Set
            End Property
            ''' <summary>
            ''' コンストラクタ
            ''' </summary>
            ''' <remarks></remarks>
            Public Sub New()
                ' Does nothing beyond the field initializers, which have already run.
                ' XmlSerializer needs this public parameterless constructor to create instances
                ' when reading.
                Return
            End Sub
            ''' <summary>
            ''' インスタンスのコピーを作成します
            ''' </summary>
            ''' <returns>TCPAddress オブジェクト</returns>
            ''' <remarks></remarks>
            Public Function Copy() As CTCPAddress
                ' The new instance starts with the field defaults, but every member is overwritten
                ' below, so none of those defaults reach the copy.
                Dim dstAddress As New CTCPAddress
                With dstAddress
                    .IpDefinitionMethod = Me.IpDefinitionMethod
                    ' Strings are immutable, so sharing them is enough, but the list is a
                    ' reference type and goes through its own Copy; a Nothing list here raises
                    ' NullReferenceException.
                    .AutoConfigList = Me.AutoConfigList.Copy
                    .IpAddress = Me.IpAddress
                    .Subnetmask = Me.Subnetmask
                    .Gateway = Me.Gateway
                End With
                Return dstAddress
            End Function
            ''' <summary>
            ''' 比較処理
            ''' </summary>
            ''' <param name="objInfo"></param>
            ''' <returns>True:一致 False:不一致</returns>
            ''' <remarks></remarks>
            Public Overloads Function Equals(ByVal objInfo As CTCPAddress) As Boolean
                ' Only an argument statically typed CTCPAddress binds to this Overloads method; an
                ' Object-typed argument goes to the inherited Equals(Object). A Nothing argument
                ' raises NullReferenceException at the first member read.
                With objInfo
                    ' String.Equals is ordinal and case-sensitive, so auto does not match Auto.
                    ' The checks stop at the first mismatch: if the methods differ, the list and
                    ' the addresses are never looked at.
                    If Me.IpDefinitionMethod.Equals(.IpDefinitionMethod) = False Then Return (False)
                    If Me.AutoConfigList.Equals(.AutoConfigList) = False Then Return (False)
                    If Me.IpAddress.Equals(.IpAddress) = False Then Return (False)
                    If Me.Subnetmask.Equals(.Subnetmask) = False Then Return (False)
                    If Me.Gateway.Equals(.Gateway) = False Then Return (False)
                End With
                ' Reached only when all five members matched.
                Return (True)
            End Function

        End Class

End Namespace
