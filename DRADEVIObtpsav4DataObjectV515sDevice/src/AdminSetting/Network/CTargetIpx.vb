' Describes one IPX target: host network, host node and community name strings plus a nested
' CTargetIpxNotifySetting, serialized by XmlSerializer under the Network.Parameter namespace.
' Callers set the properties, duplicate an instance with Copy before editing it, and detect edits
' by comparing the copy with the original through the typed Equals overload.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

        ''' <summary>
        ''' TargetIPX
        ''' </summary>
        ''' <remarks></remarks>
        <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
        Public Class CTargetIpx
            ''' <summary>ホスト ネットワーク</summary>
            Dim myHostNetwork As String = ""
            ''' <summary>ホスト ノード</summary>
            Dim myHostNode As String = ""
            ''' <summary>コミュニティ名</summary>
            Dim myCommunityName As String = ""
            ''' <summary>通知設定</summary>
            Dim myNotifySetting As New CTargetIpxNotifySetting
            ''' <summary>
            ''' ホスト ネットワークを設定または取得します
            ''' </summary>
            ''' <value>ホスト ネットワーク</value>
            ''' <returns>ホスト ネットワーク</returns>
            ''' <remarks></remarks>
            Public Property HostNetwork() As String
                Get
                    Return Me.myHostNetwork
                End Get
                Set(ByVal Value As String)
                    Me.myHostNetwork = Value
                End Set
            End Property
            ''' <summary>
            ''' ホスト ノードを設定または取得します
            ''' </summary>
            ''' <value>ホスト ノード</value>
            ''' <returns>ホスト ノード</returns>
            ''' <remarks></remarks>
            Public Property HostNode() As String
                Get
                    Return Me.myHostNode
                End Get
                Set(ByVal Value As String)
                    Me.myHostNode = Value
                End Set
            End Property
            ''' <summary>
            ''' コミュニティ名を設定または取得します
            ''' </summary>
            ''' <value>コミュニティ名</value>
            ''' <returns>コミュニティ名</returns>
            ''' <remarks></remarks>
            Public Property CommunityName() As String
                Get
                    Return Me.myCommunityName
                End Get
                Set(ByVal Value As String)
                    Me.myCommunityName = Value
                End Set
            End Property
            ''' <summary>
            ''' 通知設定を設定または取得します
            ''' </summary>
            ''' <value>CTargetIpxNotifySetting 通知設定</value>
            ''' <returns>CTargetIpxNotifySetting 通知設定</returns>
            ''' <remarks></remarks>
            Public Property NotifySetting() As CTargetIpxNotifySetting
                Get
                    Return Me.myNotifySetting
                End Get
                Set(ByVal Value As CTargetIpxNotifySetting)
                    Me.myNotifySetting = Value
                End Set
            End Property
            ''' <summary>
            ''' コンストラクタ
            ''' </summary>
            ''' <remarks></remarks>
            Public Sub New()
                ' The field initializers have already run by this point, so every string is empty
                ' and NotifySetting holds a newly created object; this Return only ends the empty
                ' body.
                Return
            End Sub
            ''' <summary>
            ''' インスタンスのコピーを作成します
            ''' </summary>
            ''' <returns>TargetIPX オブジェクト</returns>
            ''' <remarks></remarks>
            Public Function Copy() As CTargetIpx
                ' The three strings are assigned directly because strings are immutable, while
                ' NotifySetting takes whatever CTargetIpxNotifySetting.Copy returns instead of the
                ' original's reference.
                Dim dstIpx As New CTargetIpx
                With dstIpx
                    .HostNetwork = Me.HostNetwork
                    .HostNode = Me.HostNode
                    .CommunityName = Me.CommunityName
                    .NotifySetting = Me.NotifySetting.Copy
                End With
                Return dstIpx
            End Function
            ''' <summary>
            ''' 比較処理
            ''' </summary>
            ''' <param name="objInfo"></param>
            ''' <returns>True:一致 False:不一致</returns>
            ''' <remarks></remarks>
            Public Overloads Function Equals(ByVal objInfo As CTargetIpx) As Boolean
                ' Overloads adds this typed version beside the inherited Object.Equals, so it is
                ' chosen only when the argument's static type is CTargetIpx. An argument typed as
                ' Object goes to Object.Equals, which this class does not override and which
                ' compares references.
                With objInfo
                    ' The checks run in declaration order and stop at the first mismatch. String
                    ' comparison is ordinal, so a host node "0A" against "0a" counts as different.
                    ' objInfo must not be Nothing, because reading .HostNetwork on it throws.
                    If Me.HostNetwork.Equals(.HostNetwork) = False Then Return (False)
                    If Me.HostNode.Equals(.HostNode) = False Then Return (False)
                    If Me.CommunityName.Equals(.CommunityName) = False Then Return (False)
                    ' The nested notify settings are compared by CTargetIpxNotifySetting's own
                    ' Equals, so that class decides whether two notify configurations match.
                    If Me.NotifySetting.Equals(.NotifySetting) = False Then Return (False)
                End With
                Return (True)
            End Function

        End Class

End Namespace
