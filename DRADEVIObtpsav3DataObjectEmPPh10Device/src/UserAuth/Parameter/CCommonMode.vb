' Holds the common authentication settings: how users who hit a function limit are handled,
' whether printing and scanning without authentication are allowed, how unauthenticated users are
' handled, and the function limits that apply to them. The four switches are strings for
' XmlSerializer, each with an XmlIgnore view that converts through CUtil, except LimitAction.
' PublicUserSetting nests a CFunctionLimit, and Copy and Equals both descend into it, so it must
' be non-null when they run.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.Common

Namespace UserAuth.Parameter

    ''' <summary>
    '''   CCommonMode Class.
    ''' </summary>
    ''' <remarks>
    ''' "共通設定"画面の設定内容を保持
    ''' </remarks>
    <XmlType([Namespace]:="DataObjectEmPPh10.Device.UserAuth.Parameter")> _
    Public Class CCommonMode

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
        ''' These are the two values this class defines for LimitAction. The setter does not check
        ''' against them, so any string can be stored.
        ''' </summary>
        Public Const LimitAction_Through As String = "Through"
        ''' <summary>
        ''' Stop is what a new instance starts with, through myLimitAction's initializer.
        ''' </summary>
        Public Const LimitAction_Stop As String = "Stop"
#End Region

#Region " Method "
        ''' <summary>
        ''' 自身のコピーを作成する
        ''' </summary>
        ''' <returns>コピーされたクラス</returns>
        Public Function Copy() As CCommonMode

            ' インスタンスを生成
            Dim mySelf As New CCommonMode

            ' インスタンス変数にコピー
            With mySelf

                .LimitAction = Me.LimitAction
                .NoAuthPrintOn = Me.NoAuthPrintOn
                .EnableScanNoAuth = Me.EnableScanNoAuth
                .PublicUser = Me.PublicUser

                ' The nested setting is copied through CFunctionLimit.Copy, so the copy gets its
                ' own object and later edits to either side's function limits stay separate. A
                ' Nothing setting raises NullReferenceException here.
                .PublicUserSetting = Me.PublicUserSetting.Copy()

            End With

            ' 自身のコピーを返す
            Return mySelf

        End Function

        ''' <summary>
        ''' 値を比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True 一致　False 不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CCommonMode) As Boolean

            ' objInfo must not be Nothing, and neither may any compared property of this instance.
            Dim mySelf As CCommonMode = objInfo

            If Not Me.LimitAction.Equals(mySelf.LimitAction) Then
                Return False
            End If
            If Not Me.NoAuthPrintOn.Equals(mySelf.NoAuthPrintOn) Then
                Return False
            End If
            If Not Me.EnableScanNoAuth.Equals(mySelf.EnableScanNoAuth) Then
                Return False
            End If
            If Not Me.PublicUser.Equals(mySelf.PublicUser) Then
                Return False
            End If
            ' This uses CFunctionLimit's own typed Equals, which compares its nine settings by
            ' value rather than comparing references.
            If Not Me.PublicUserSetting.Equals(mySelf.PublicUserSetting) Then
                Return False
            End If
            Return True

        End Function

#End Region

#Region " Property "
        ''' <summary>
        ''' 機能制限を受けたユーザの処理
        ''' </summary>
        Private myLimitAction As String = LimitAction_Stop
        ''' <summary>
        ''' Any string assigned here is stored and serialized as given, including values other than
        ''' the two constants.
        ''' </summary>
        Public Property LimitAction() As String
            Get
                Return myLimitAction
            End Get
            Set(ByVal value As String)

                myLimitAction = value
            End Set
        End Property
        ''' <summary>
        ''' 認証なしでの印刷
        ''' </summary>
        Private myNoAuthPrintOn As String = "Off"
        Public Property NoAuthPrintOn() As String
            Get
                Return myNoAuthPrintOn
            End Get
            Set(ByVal value As String)
                myNoAuthPrintOn = value
            End Set
        End Property
        ''' <summary>
        ''' 認証のないスキャンを行う
        ''' </summary>
        Private myEnableScanNoAuth As String = "Off"
        Public Property EnableScanNoAuth() As String
            Get
                Return myEnableScanNoAuth
            End Get
            Set(ByVal value As String)
                myEnableScanNoAuth = value
            End Set
        End Property
        ''' <summary>
        ''' 認証なしユーザの処理
        ''' </summary>
        Private myPublicUser As String = "On"
        ''' <summary>
        ''' PublicUser defaults to "On", while NoAuthPrintOn and EnableScanNoAuth default to "Off".
        ''' </summary>
        Public Property PublicUser() As String
            Get
                Return myPublicUser
            End Get
            Set(ByVal value As String)
                myPublicUser = value
            End Set
        End Property
        ''' <summary>
        ''' 認証なしユーザ－機能制限情報
        ''' </summary>
        Private myPublicUserSetting As CFunctionLimit = New CFunctionLimit()
        ''' <summary>
        ''' Starts as a new CFunctionLimit so that Copy and Equals find an object. The setter stores
        ''' the caller's reference, and accepts Nothing, after which both raise
        ''' NullReferenceException.
        ''' </summary>
        Public Property PublicUserSetting() As CFunctionLimit
            Get
                Return myPublicUserSetting
            End Get
            Set(ByVal value As CFunctionLimit)
                myPublicUserSetting = value
            End Set
        End Property
        ''' <summary>
        ''' 認証なしでの印刷
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsNoAuthPrintOn() As Boolean
            Get
                ' Converts the stored text through CUtil.FromOnOff, because NoAuthPrintOn and
                ' IsNoAuthPrintOn share one field.
                Return CUtil.FromOnOff(myNoAuthPrintOn)

            End Get
            Set(ByVal value As Boolean)
                myNoAuthPrintOn = CUtil.ToOnOff(value)

            End Set
        End Property
        ''' <summary>
        ''' 認証のないスキャンを行う
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableScanNoAuth() As Boolean
            Get
                Return CUtil.FromOnOff(myEnableScanNoAuth)

            End Get
            Set(ByVal value As Boolean)
                ' Replaces the serialized EnableScanNoAuth text with the string returned by
                ' CUtil.ToOnOff.
                myEnableScanNoAuth = CUtil.ToOnOff(value)

            End Set
        End Property
        ''' <summary>
        ''' 認証なしユーザの処理
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPublicUser() As Boolean
            Get
                Return CUtil.FromOnOff(myPublicUser)

            End Get
            Set(ByVal value As Boolean)
                ' Writing True or False replaces PublicUser's text, which is what Equals and the
                ' XML output see.
                myPublicUser = CUtil.ToOnOff(value)

            End Set
        End Property
#End Region


    End Class
End Namespace
