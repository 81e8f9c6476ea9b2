' Stores eleven per-event notification switches for one IPX target, each as free text that starts
' empty. No value is limited or converted: every property stores and returns its string unchanged.
' Copy builds a new instance member by member, and the typed Equals compares the same eleven
' members in the same order, returning at the first mismatch. CTargetIpx calls both through its
' NotifySetting property, so these two methods decide how deeply a target is copied and compared.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

        ''' <summary>
        ''' TargetIPXの通知設定
        ''' </summary>
        ''' <remarks></remarks>
        <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
        Public Class CTargetIpxNotifySetting
            ''' <summary>サービスコール</summary>
            Private myServiceCall As String = ""
            ''' <summary>紙詰まり</summary>
            Private myJam As String = ""
            ''' <summary>追加給紙</summary>
            Private mySupplyPaper As String = ""
            ''' <summary>トナー交換</summary>
            Private mySupplyToner As String = ""
            ''' <summary>PMコール</summary>
            Private myPmCall As String = ""
            ''' <summary>ジョブ終了</summary>
            Private myJobEnd As String = ""
            ''' <summary>ステープル交換</summary>
            Private mySupplyStaple As String = ""
            ''' <summary>フィニッシャーオーバーフロー</summary>
            Private myFinisherOver As String = ""
            ''' <summary>フィニッシャー OPT 交換</summary>
            Private myPunchDustRemove As String = ""
            ''' <summary>コールドスタート</summary>
            Private myColdStart As String = ""
            ''' <summary>認証失敗</summary>
            Private myAuthenticationfailuer As String = ""

            ''' <summary>
            ''' サービスコールを設定または取得します
            ''' </summary>
            ''' <value>サービスコール</value>
            ''' <returns>サービスコール</returns>
            ''' <remarks></remarks>
            Public Property ServiceCall() As String
                Get
                    ' There is no Boolean view here, unlike CVerificationStrength, so callers read
                    ' and write the raw string and must agree among themselves on its spelling.
                    Return Me.myServiceCall
                End Get
                Set(ByVal Value As String)
                    ' Nothing is accepted here. Copy passes it through, but Equals raises
                    ' NullReferenceException when this instance holds it, because Equals is called
                    ' on the value.
                    Me.myServiceCall = Value
                End Set
            End Property
            ''' <summary>
            ''' 紙詰まりを設定または取得します
            ''' </summary>
            ''' <value>紙詰まり</value>
            ''' <returns>紙詰まり</returns>
            ''' <remarks></remarks>
            Public Property Jam() As String
                Get
                    ' Returns an empty string on a new instance; only a setter call or
                    ' deserialization changes it.
                    Return Me.myJam
                End Get
                Set(ByVal Value As String)
                    Me.myJam = Value
                End Set
            End Property
            ''' <summary>
            ''' 追加給紙を設定または取得します
            ''' </summary>
            ''' <value>追加給紙</value>
            ''' <returns>追加給紙</returns>
            ''' <remarks></remarks>
            Public Property SupplyPaper() As String
                Get
                    Return Me.mySupplyPaper
                End Get
                Set(ByVal Value As String)
                    Me.mySupplyPaper = Value
                End Set
            End Property
            ''' <summary>
            ''' トナー交換を設定または取得します
            ''' </summary>
            ''' <value>トナー交換</value>
            ''' <returns>トナー交換</returns>
            ''' <remarks></remarks>
            Public Property SupplyToner() As String
                Get
                    Return Me.mySupplyToner
                End Get
                Set(ByVal Value As String)
                    Me.mySupplyToner = Value
                End Set
            End Property
            ''' <summary>
            ''' PMコールを設定または取得します
            ''' </summary>
            ''' <value>PMコール</value>
            ''' <returns>PMコール</returns>
            ''' <remarks></remarks>
            Public Property PmCall() As String
                Get
                    Return Me.myPmCall
                End Get
                Set(ByVal Value As String)
                    Me.myPmCall = Value
                End Set
            End Property
            ''' <summary>
            ''' ジョブ終了を設定または取得します
            ''' </summary>
            ''' <value>ジョブ終了</value>
            ''' <returns>ジョブ終了</returns>
            ''' <remarks></remarks>
            Public Property JobEnd() As String
                Get
                    ' Like every switch here, the value is only held; nothing in this class acts
                    ' on it.
                    Return Me.myJobEnd
                End Get
                Set(ByVal Value As String)
                    Me.myJobEnd = Value
                End Set
            End Property
            ''' <summary>
            ''' ステープル交換を設定または取得します
            ''' </summary>
            ''' <value>ステープル交換</value>
            ''' <returns>ステープル交換</returns>
            ''' <remarks></remarks>
            Public Property SupplyStaple() As String
                Get
                    Return Me.mySupplyStaple
                End Get
                Set(ByVal Value As String)
                    Me.mySupplyStaple = Value
                End Set
            End Property
            ''' <summary>
            ''' フィニッシャーオーバーフローを設定または取得します
            ''' </summary>
            ''' <value>フィニッシャーオーバーフロー</value>
            ''' <returns>フィニッシャーオーバーフロー</returns>
            ''' <remarks></remarks>
            Public Property FinisherOver() As String
                Get
                    Return Me.myFinisherOver
                End Get
                Set(ByVal Value As String)
                    Me.myFinisherOver = Value
                End Set
            End Property
            ''' <summary>
            ''' フィニッシャー OPT 交換を設定または取得します
            ''' </summary>
            ''' <value>フィニッシャー OPT 交換</value>
            ''' <returns>フィニッシャー OPT 交換</returns>
            ''' <remarks></remarks>
            Public Property PunchDustRemove() As String
                Get
                    ' The property name is what XmlSerializer writes as the element name, so
                    ' renaming it changes the XML this class reads and writes.
                    Return Me.myPunchDustRemove
                End Get
                Set(ByVal Value As String)
                    Me.myPunchDustRemove = Value
                End Set
            End Property
            ''' <summary>
            ''' コールドスタートを設定または取得します
            ''' </summary>
            ''' <value>コールドスタート</value>
            ''' <returns>コールドスタート</returns>
            ''' <remarks></remarks>
            Public Property ColdStart() As String
                Get
                    Return Me.myColdStart
                End Get
                Set(ByVal Value As String)
                    Me.myColdStart = Value
                End Set
            End Property

            ''' <summary>
            ''' 認証失敗を設定または取得します
            ''' </summary>
            ''' <value>認証失敗</value>
            ''' <returns>認証失敗</returns>
            ''' <remarks></remarks>
            Public Property Authenticationfailuer() As String
                Get
                    Return Me.myAuthenticationfailuer
                End Get
                Set(ByVal Value As String)
                    ' Stored unchanged; the spelling of the property name must stay as it is for
                    ' Copy, Equals and existing XML to keep matching.
                    Me.myAuthenticationfailuer = Value
                End Set
            End Property

            ''' <summary>
            ''' コンストラクタ
            ''' </summary>
            ''' <remarks></remarks>
            Public Sub New()
                ' Public and parameterless for XmlSerializer; all eleven fields are already empty
                ' strings from their initializers.
                Return
            End Sub
            ''' <summary>
            ''' インスタンスのコピーを作成します
            ''' </summary>
            ''' <returns>CTargetIpxNotifySettingインスタンス</returns>
            ''' <remarks></remarks>
            Public Function Copy() As CTargetIpxNotifySetting
                ' The new instance starts with all eleven fields empty and each line below
                ' overwrites one. A property added to this class must also be added here and to
                ' Equals, or copies come back with it empty and comparisons ignore it.
                Dim dstIpxNotifySetting As New CTargetIpxNotifySetting
                With dstIpxNotifySetting
                    ' Strings are immutable, so sharing the references gives the copy values that
                    ' cannot be changed through this instance.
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
                    ' Last of the eleven. The order follows the field declarations and Equals, so
                    ' the three lists can be checked against each other line by line.
                    .Authenticationfailuer = Me.Authenticationfailuer
                End With
                Return dstIpxNotifySetting
            End Function
            ''' <summary>
            ''' 比較処理
            ''' </summary>
            ''' <param name="objInfo"></param>
            ''' <returns>True:一致 False:不一致</returns>
            ''' <remarks></remarks>
            Public Overloads Function Equals(ByVal objInfo As CTargetIpxNotifySetting) As Boolean
                ' Binds only for an argument typed CTargetIpxNotifySetting; a Nothing argument
                ' raises NullReferenceException at the first member read.
                With objInfo
                    ' Ordinal, case-sensitive comparison: On and on differ. An empty string here
                    ' against Nothing in the argument gives False instead of an exception.
                    If Me.ServiceCall.Equals(.ServiceCall) = False Then Return (False)
                    If Me.Jam.Equals(.Jam) = False Then Return (False)
                    If Me.SupplyPaper.Equals(.SupplyPaper) = False Then Return (False)
                    If Me.SupplyToner.Equals(.SupplyToner) = False Then Return (False)
                    If Me.PmCall.Equals(.PmCall) = False Then Return (False)
                    If Me.JobEnd.Equals(.JobEnd) = False Then Return (False)
                    If Me.SupplyStaple.Equals(.SupplyStaple) = False Then Return (False)
                    If Me.FinisherOver.Equals(.FinisherOver) = False Then Return (False)
                    If Me.PunchDustRemove.Equals(.PunchDustRemove) = False Then Return (False)
                    If Me.ColdStart.Equals(.ColdStart) = False Then Return (False)
                    ' Example: two instances equal everywhere except Authenticationfailuer,
                    ' holding On and Off, pass the first ten checks and return False here.
                    If Me.Authenticationfailuer.Equals(.Authenticationfailuer) = False Then Return (False)
                End With
                ' Reached only when all eleven switches matched exactly.
                Return (True)
            End Function

        End Class

End Namespace
