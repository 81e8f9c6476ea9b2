' Keeps two On/Off flag strings and one free-text string, starting as Off, Off and empty. The
' XmlIgnore Boolean properties translate each flag to True/False and, on read, turn an empty or
' Nothing flag into Off; Copy copies all three strings to a new instance, and Equals compares the
' stored texts in order and stops at the first difference.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' 「検索属性による認証」の設定を表すオブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAdminSearchAttributeAuth

#Region "定数宣言"
        ''// 設定値(On)
        Private Const COMMON_ON As String = "On"
        ''// 設定値(Off)
        Private Const COMMON_OFF As String = "Off"
#End Region

#Region "メンバー変数の宣言"
        ''' <summary>
        ''' Stored text behind IsPermission; True only for exact "On".
        ''' </summary>
        Private myPermission As String    '//権限の有無
        Private myEnable As String        '//機能有効
        Private mySearchAttribute As String '// 検索属性
#End Region

#Region "プロパティの宣言"
        ''' <summary>
        ''' 権限の有無にアクセスします。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Permission() As String
            Get
                Return Me.myPermission

            End Get
            Set(ByVal Value As String)
                Me.myPermission = Value
            End Set
        End Property

        ''' <summary>
        ''' 機能有効にアクセスします。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' 検索属性にアクセスします
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SearchAttribute() As String
            Get
                Return Me.mySearchAttribute
            End Get
            Set(ByVal value As String)
                Me.mySearchAttribute = value
            End Set
        End Property
#End Region

#Region "公開メソッドの宣言"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.myPermission = COMMON_OFF
            Me.myEnable = COMMON_OFF
            ' Set to empty text rather than Nothing so Equals can call SearchAttribute.Equals
            ' safely.
            Me.mySearchAttribute = ""

        End Sub

        ''' <summary>
        ''' ローカルインスタンスのコピーを作成する。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAdminSearchAttributeAuth
            Dim objNew As New CAdminSearchAttributeAuth
            objNew.Permission = Me.Permission()
            objNew.Enable = Me.Enable()
            objNew.SearchAttribute = Me.SearchAttribute()
            Return objNew
        End Function

        ''' <summary>
        ''' オブジェクトの比較を行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAdminSearchAttributeAuth) As Boolean

            ' objInfo must not be Nothing. The stored strings are compared ordinally, so Enable ""
            ' and "Off" differ though IsEnable reads both as False, unless IsEnable was read
            ' earlier and turned "" into "Off".
            Dim obj As CAdminSearchAttributeAuth = objInfo

            If Me.Permission.Equals(obj.Permission) = False Then
                Return False
            End If

            If Me.Enable.Equals(obj.Enable) = False Then
                Return False
            End If

            If Me.SearchAttribute.Equals(obj.SearchAttribute) = False Then
                Return False
            End If

            obj = Nothing
            Return True

        End Function
#End Region

#Region "出力しないプロパティ"

        ''' <summary>
        ''' 権限の有無プロパティ
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsPermission() As Boolean
            Get
                ' Reading changes state: empty or Nothing text becomes "Off" before testing.
                ' Example: with Permission = Nothing, IsPermission returns False and Permission
                ' afterwards returns "Off". Only exact "On" gives True, so "ON" reads False and
                ' stays as stored.
                If String.IsNullOrEmpty(Me.myPermission) = True Then
                    Me.myPermission = COMMON_OFF
                End If

                If (Me.myPermission.Equals(COMMON_ON) = True) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The field is normalised to exactly On or Off.
                If (Value = True) Then
                    Me.myPermission = COMMON_ON
                Else
                    Me.myPermission = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 機能有効プロパティ
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Same rule as IsPermission: an empty Enable is rewritten to "Off" when read, and
                ' only exact "On" counts as True.
                If String.IsNullOrEmpty(Me.myEnable) = True Then
                    Me.myEnable = COMMON_OFF
                End If

                If (Me.myEnable.Equals(COMMON_ON) = True) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If (Value = True) Then
                    Me.myEnable = COMMON_ON
                Else
                    Me.myEnable = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
