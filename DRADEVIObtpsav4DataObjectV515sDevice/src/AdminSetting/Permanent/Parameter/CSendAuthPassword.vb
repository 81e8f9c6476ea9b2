' Holds the send authentication password setting: an on/off text flag and a password, serialized
' by XmlSerializer in the given XML namespace. Enable keeps the raw text that is serialized, while
' IsEnable, left out of XML, gives a Boolean view of it and writes back only On or Off. A new
' instance starts at Off with an empty password, and Copy and Equals work over the two stored
' strings.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace AdminSetting.Permanent.Parameter

	''' <summary>
	''' SendAuthPasswordクラス
	''' </summary>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSendAuthPassword

#Region "定数定義"
        ''' <summary>
        ''' 共通定数（On）
        ''' </summary>
        ''' <remarks></remarks>
        Private Const COMMON_ON As String = "On"

        ''' <summary>
        ''' 共通定数（Off）
        ''' </summary>
        ''' <remarks></remarks>
        Private Const COMMON_OFF As String = "Off"

#End Region

#Region "プロパティ"
        ''' <summary>
        ''' 機能使用の有無
        ''' </summary>
        ''' <remarks>初期値：Off</remarks>
        Private myEnable As String
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' パスワード
        ''' </summary>
        ''' <remarks>初期値：</remarks>
        Private myPassword As String
        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal Value As String)
                Me.myPassword = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The starting values keep both strings non-Nothing, which Equals relies on because it
            ' calls Equals on them.
            Me.myEnable = COMMON_OFF
            Me.myPassword = ""
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーした本クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSendAuthPassword
            Dim Ret As New CSendAuthPassword
            With Ret
                .Enable = Me.Enable
                ' Both values are strings, so assigning them directly leaves the copy independent.
                .Password = Me.Password
            End With
            Return Ret
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 等価判定
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>等価 True / 非等価 False</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSendAuthPassword) As Boolean
            With objInfo
                ' Raw text is compared case-sensitively, so Enable values off and Off count as
                ' unequal here even though IsEnable reads False for both; an argument of Nothing
                ' throws.
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.Password.Equals(.Password) = False Then Return False
            End With
            Return True
        End Function
#End Region

        ''' <summary>
        ''' 機能使用の有無
        ''' </summary>
        ''' <remarks>初期値：Off</remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Nothing or empty counts as disabled, and this check runs before Equals is called
                ' on the field.
                If Me.myEnable Is Nothing OrElse Me.myEnable.Length = 0 Then Return False
                ' Only the exact text On enables; any other value, such as on or Yes, reads False
                ' and stays unchanged in the field.
                If Me.myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Only the two constants are written, so after any set Enable holds exactly On or
                ' Off.
                If value = True Then
                    Me.myEnable = COMMON_ON
                Else
                    Me.myEnable = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
