' Holds a device's user authentication capability: a maximum entry count kept as a string, the
' authentication item data, a default authentication type string and a relay-server On/Off string.
' The constructor sets "0", a new CAuthData, DefaultAuthType_Device and Const_OFF, so no field
' starts as Nothing. Copy and Equals cover all four serialized fields. IsMiddleServerUse maps the
' On/Off string to a Boolean and is kept out of XML, so only the string form is written.
Option Explicit On
Option Compare Binary
Option Strict On

Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter

Namespace UserAuth
    ''' <summary>
    ''' AuthCapability情報データオブジェクト
    ''' </summary>
    <XmlType(Namespace:="DataObjectV60.Device.UserAuth")> _
    Public Class CAuthCapability

#Region "定数宣言"
        '''<summary> MiddleServerUse ON </summary>        
        Public Const Const_ON As String = "On"

        '''<summary>MiddleServerUse OFF </summary>        
        Public Const Const_OFF As String = "Off"

        '''<summary>DefaultAuthType プロパティ用定数:本体認証</summary>
        ''' <remarks>Device</remarks>
        Public Const DefaultAuthType_Device As String = "Device"

        '''<summary>DefaultAuthType プロパティ用定数:サーバー認証</summary>
        ''' <remarks>Server</remarks>
        Public Const DefaultAuthType_Server As String = "Server"


#End Region 'privateメンバ定数宣言

#Region "privateメンバー"

        ''' <summary>AccessCapability最大登録数</summary>
        Private myMaxEntry As String

        ''' <summary>認証項目情報</summary>
        Private myAuthData As CAuthData

        ''' <summary>認証方式(デフォルト)</summary>
        Private myDefaultAuthType As String

        ''' <summary>中継サーバー使用有無設定</summary>
        Private myMiddleServerUse As String


#End Region 'privateメンバ変数宣言

#Region "publicメンバ"

        ''' <summary>AccessCapability最大登録数</summary>
        Public Property MaxEntry() As String
            Get
                Return Me.myMaxEntry
            End Get
            Set(ByVal Value As String)
                ' Kept as a string, so the count is not parsed or range-checked here, and Equals
                ' compares it as text, where "10" and "010" differ.
                Me.myMaxEntry = Value
            End Set
        End Property

        ''' <summary>認証項目情報</summary>
        Public Property AuthData() As CAuthData
            Get
                Return Me.myAuthData
            End Get
            Set(ByVal Value As CAuthData)
                Me.myAuthData = Value
            End Set
        End Property

        ''' <summary>認証方式(デフォルト)</summary>
        Public Property DefaultAuthType() As String
            Get
                Return Me.myDefaultAuthType
            End Get
            Set(ByVal Value As String)
                ' No check limits DefaultAuthType to the two DefaultAuthType_ constants.
                Me.myDefaultAuthType = Value
            End Set
        End Property

        ''' <summary>中継サーバー使用有無設定</summary>
        Public Property MiddleServerUse() As String
            Get
                Return Me.myMiddleServerUse
            End Get
            Set(ByVal Value As String)
                ' Any string is stored as given. Only an exact "On" reads as True through
                ' IsMiddleServerUse.
                Me.myMiddleServerUse = Value
            End Set
        End Property

#End Region 'publicメンバ

#Region "コンストラクタ"

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' The count defaults to the string "0", not an empty string, so Equals can call
            ' MaxEntry.Equals on a new instance.
            Me.myMaxEntry = "0"
            ' AuthData is created here so Copy and Equals can call into it without a Nothing
            ' check.
            Me.myAuthData = New CAuthData
            Me.myMiddleServerUse = Const_OFF
            Me.myDefaultAuthType = DefaultAuthType_Device
        End Sub

#End Region 'コンストラクタ

#Region "Copy"

        ''' <summary>
        ''' オブジェクトコピー生成
        ''' </summary>
        ''' <returns>コピー</returns>
        Public Function Copy() As CAuthCapability

            Dim instance As CAuthCapability

            instance = New CAuthCapability

            With instance
                ' The strings are assigned directly; AuthData goes through CAuthData.Copy.
                ' MiddleServerUse is copied as raw text, not through IsMiddleServerUse, so an
                ' empty value stays empty in the clone.
                .MaxEntry = Me.MaxEntry
                .AuthData = Me.AuthData.Copy()
                .DefaultAuthType = DefaultAuthType
                .MiddleServerUse = Me.MiddleServerUse
            End With

            Return instance
        End Function

#End Region 'Copy

#Region "Equals"

        ''' <summary>
        ''' オブジェクト同一評価
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns> True:同一, False:非同一</returns>
        Public Overloads Function Equals(ByVal objInfo As CAuthCapability) As Boolean
            ' The four fields are compared as stored, and the first mismatch returns False.
            ' objInfo must not be Nothing. Because the IsMiddleServerUse getter rewrites an empty
            ' value, a capability with "" compares unequal to one with "Off" before that getter is
            ' read and equal afterwards.
            With objInfo
                If Not MaxEntry.Equals(.MaxEntry) Then
                    Return False
                End If

                If Not AuthData.Equals(.AuthData) Then
                    Return False
                End If

                If Not DefaultAuthType.Equals(.DefaultAuthType) Then
                    Return False
                End If

                If Not Me.MiddleServerUse.Equals(.MiddleServerUse) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region 'Equals

#Region "中継サーバー設定"

        ''' <summary>
        ''' 中継サーバー使用有無設定
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsMiddleServerUse() As Boolean
            Get
                ' The getter writes back: a Nothing or empty value is replaced with Const_OFF, so
                ' reading this property can change MiddleServerUse and the result of Equals.
                If String.IsNullOrEmpty(Me.myMiddleServerUse) Then
                    Me.myMiddleServerUse = Const_OFF
                End If
                ' String.Equals is ordinal and case-sensitive, so "on" or "ON" reads as False.
                If Me.myMiddleServerUse.Equals(Const_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes only the exact Const_ON or Const_OFF strings, so a value set through this
                ' property always reads back unchanged.
                If value Then
                    Me.myMiddleServerUse = Const_ON
                Else
                    Me.myMiddleServerUse = Const_OFF
                End If
            End Set
        End Property
#End Region  'End of 中継サーバー設定

    End Class
End Namespace
