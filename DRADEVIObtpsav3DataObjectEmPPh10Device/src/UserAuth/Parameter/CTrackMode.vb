' Holds the tracking mode settings as strings for XML serialization: whether tracking is on, the
' authentication type, and whether user authentication is combined with it. Two Boolean views are
' excluded from the XML and share the string fields. Copy and Equals walk the same three string
' properties, so a new string property has to be added to both to take part in copying and
' comparison.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.Common

Namespace UserAuth.Parameter

    ''' <summary>
    '''   CTrackMode Class.
    ''' </summary>
    <XmlType([Namespace]:="DataObjectEmPPh10.Device.UserAuth.Parameter")> _
    Public Class CTrackMode

#Region " Constructer & Destructor "

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   共通設定登録画面用コンストラクタ
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Sub New()
            ' 共通設定登録画面用コンストラクタ
        End Sub

#End Region

#Region "定数宣言　"
        ''' <summary>
        ''' These are the values meant for AuthType, but the setter does not check against them, so
        ''' any text can be stored.
        ''' </summary>
        Public Const TrackAuthType_NameAndPassword As String = "Name&Pass"
        Public Const TrackAuthType_OnlyPassword As String = "Pass"
#End Region

#Region " Method "
        ''' <summary>
        ''' 自身のコピーを作成する
        ''' </summary>
        ''' <returns>コピーされたクラス</returns>
        Public Function Copy() As CTrackMode

            ' インスタンスを生成
            Dim mySelf As New CTrackMode

            ' インスタンス変数にコピー
            With mySelf

                ' Strings are immutable, so copying the references gives an independent copy.
                .DoTrackSetting = Me.DoTrackSetting
                .AuthType = Me.AuthType
                .WithUserAuthentication = Me.WithUserAuthentication

            End With

            ' 自身のコピーを返す
            Return mySelf

        End Function

        ''' <summary>
        ''' 値を比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True 一致　False 不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CTrackMode) As Boolean

            ' objInfo must not be Nothing, since every comparison below dereferences it.
            Dim mySelf As CTrackMode = objInfo

            ' The comparison is ordinal and case-sensitive; a Nothing property on this instance
            ' throws instead of returning False.
            If Not Me.DoTrackSetting.Equals(mySelf.DoTrackSetting) Then
                Return False
            End If
            If Not Me.AuthType.Equals(mySelf.AuthType) Then
                Return False
            End If
            If Not Me.WithUserAuthentication.Equals(mySelf.WithUserAuthentication) Then
                Return False
            End If
            ' Reached only when all three strings match exactly.
            Return True

        End Function

#End Region

#Region " Property "
        ''' <summary>
        ''' The initial values are tracking "Off", AuthType name-and-password, and user
        ''' authentication "On"; there is no SetDefault, so only a new instance restores them.
        ''' </summary>
        Private myDoTrackSetting As String = "Off"
        Public Property DoTrackSetting() As String
            Get
                Return myDoTrackSetting
            End Get
            Set(ByVal value As String)
                myDoTrackSetting = value
            End Set
        End Property
        Private myAuthType As String = TrackAuthType_NameAndPassword
        Public Property AuthType() As String
            Get
                Return myAuthType
            End Get
            Set(ByVal value As String)
                myAuthType = value
            End Set
        End Property
        Private myWithUserAuthentication As String = "On"
        Public Property WithUserAuthentication() As String
            Get
                Return myWithUserAuthentication
            End Get
            Set(ByVal value As String)
                myWithUserAuthentication = value
            End Set
        End Property

        ''' <summary>
        ''' Excluded from XML so only the string DoTrackSetting is written. Reads and writes go
        ''' through CUtil's On/Off conversion on the same field, so both properties reflect one
        ''' value.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDoTrackSetting() As Boolean
            Get
                Return CUtil.FromOnOff(myDoTrackSetting)

            End Get
            Set(ByVal value As Boolean)
                myDoTrackSetting = CUtil.ToOnOff(value)

            End Set
        End Property
        ''' <summary>
        ''' Same pattern as IsDoTrackSetting, backed by myWithUserAuthentication.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsWithUserAuthentication() As Boolean
            Get
                Return CUtil.FromOnOff(myWithUserAuthentication)

            End Get
            Set(ByVal value As Boolean)
                myWithUserAuthentication = CUtil.ToOnOff(value)

            End Set
        End Property
#End Region

    End Class

End Namespace
