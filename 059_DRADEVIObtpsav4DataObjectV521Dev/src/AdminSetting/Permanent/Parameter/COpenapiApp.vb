' Holds three strings: an icon registration flag of "On" or "Off", a list name defaulting to
' "APP", and icon data that XML leaves out. IsIconRegistration maps the flag to and from a Boolean
' and is also left out of XML, so only the string form is written. Copy and Equals cover all three
' strings, IconData included.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' OpenapiAPPの属性クラス
    ''' </summary>
    Public Class COpenapiApp
        ''' <summary>
        ''' オン
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' オフ
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' アイコン登録
        ''' </summary>
        Private myIconRegistration As String
        Private myAppListName As String
        ''' <summary>
        ''' Not written to or read from XML, so an instance read back from XML has the empty
        ''' IconData set by the constructor, even though Copy and Equals include this field.
        ''' </summary>
        Private myIconData As String

        ''' <summary>
        ''' アイコン登録のプロパティ
        ''' </summary>
        Public Property IconRegistration() As String
            Get
                Return (myIconRegistration)
            End Get
            Set(ByVal Value As String)
                myIconRegistration = Value
            End Set
        End Property

        ''' <summary>
        ''' アプリリスト名のプロパティ
        ''' </summary>
        Public Property AppListName() As String
            Get
                Return (myAppListName)
            End Get
            Set(ByVal Value As String)
                myAppListName = Value
            End Set
        End Property

        ''' <summary>
        ''' iconデータ
        ''' </summary>
        <XmlIgnore()> _
        Public Property IconData() As String
            Get
                Return (myIconData)
            End Get
            Set(ByVal Value As String)
                myIconData = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Starts as "Off", so IsIconRegistration is False until set.
            myIconRegistration = COMMON_OFF
            myAppListName = "APP"
            myIconData = ""
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As COpenapiApp

            Dim work As New COpenapiApp()

            With work
                .IconRegistration = Me.IconRegistration
                .AppListName = Me.AppListName
                .IconData = Me.IconData
            End With
            Return work
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As COpenapiApp) As Boolean

            With objInfo
                ' Ordinal, case-sensitive: "on" and "On" differ here, and only "On" makes
                ' IsIconRegistration True.
                If (Not Me.IconRegistration.Equals(.IconRegistration)) Then
                    Return (False)
                End If
                If (Not Me.AppListName.Equals(.AppListName)) Then
                    Return (False)
                End If
                If (Not Me.IconData.Equals(.IconData)) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

        ''' <summary>
        ''' オンオフ
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsIconRegistration() As Boolean
            Get
                ' Only the exact text "On" gives True; "on", "Off" or any other text gives False.
                ' Calls Equals on the field, so the field must not be Nothing.
                If (myIconRegistration.Equals(COMMON_ON)) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes one of the two constants every time, so after this setter Equals sees
                ' exactly "On" or "Off".
                If (value = True) Then
                    myIconRegistration = COMMON_ON
                Else
                    myIconRegistration = COMMON_OFF
                End If
            End Set
        End Property
    End Class

End Namespace
