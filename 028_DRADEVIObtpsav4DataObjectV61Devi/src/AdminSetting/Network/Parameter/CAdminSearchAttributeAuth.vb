' Holds the LDAP search-attribute options for administrator authentication: a permission switch,
' an enable switch and the name of the attribute to search. Both switches are stored as "On"/"Off"
' strings behind string properties. Each also has an XmlIgnore Boolean view that treats only an
' exact "On" as true. Copy returns a field-by-field copy, and Equals compares the three strings
' exactly, so it sees the stored text rather than the Boolean views.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

	Public Class CAdminSearchAttributeAuth

        ''' <summary>
        ''' 属性取得方法を使用する権限
        ''' </summary>
        Private myPermission As String = COMMON_OFF

        ''' <summary>
        ''' 属性取得方法を使用するかどうか
        ''' </summary>
        Private myEnable As String = COMMON_OFF

        ''' <summary>
        ''' LDAP検索属性(必要に応じてアプリケーション層では、文字列長&lt;=ARRAY[16]と定義する)
        ''' </summary>
        Private mySearchAttribute As String = ""

        Private Const COMMON_ON = "On"
        Private Const COMMON_OFF = "Off"

        ''' <summary>
        ''' 属性取得方法を使用する権限
        ''' </summary>
        Public Property Permission() As String
            Get
                Return myPermission
            End Get
            Set(ByVal Value As String)
                myPermission = Value
            End Set
        End Property

        ''' <summary>
        ''' 属性取得方法を使用するかどうか
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' LDAP検索属性(必要に応じてアプリケーション層では、文字列長&lt;=ARRAY[16]と定義する)
        ''' </summary>
        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal Value As String)
                mySearchAttribute = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>CAdminSearchAttributeAuth オブジェクト</returns>
        Public Shadows Function Copy() As CAdminSearchAttributeAuth
            ' All three members are strings, and .NET strings cannot be changed in place, so
            ' copying the references gives a copy that later edits to this instance do not affect.
            Dim objAdmin As New CAdminSearchAttributeAuth
            With objAdmin
                .Permission = Me.Permission
                .Enable = Me.Enable
                .SearchAttribute = Me.SearchAttribute
            End With
            Return (objAdmin)
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True/False</returns>
        Public Shadows Function Equals(ByVal objInfo As CAdminSearchAttributeAuth) As Boolean
            ' objInfo must not be Nothing, and Me's strings must be non-Nothing because each check
            ' calls Equals on them. An empty Permission and "Off" compare unequal here, although
            ' IsPermission reads both as false.
            With objInfo
                If Not Me.Permission.Equals(.Permission) Then
                    Return (False)
                End If
                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                End If
                If Not Me.SearchAttribute.Equals(.SearchAttribute) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

        ''' <summary> 権限有効(無効)フラグ（条件付含む）</summary>
        <XmlIgnore()> _
        Public Property IsPermission() As Boolean
            Get
                ' The getter writes the default back, so reading IsPermission turns an empty or
                ' Nothing Permission into "Off"; after that, Equals sees "Off" instead of the
                ' empty value.
                If (String.IsNullOrEmpty(myPermission)) Then
                    myPermission = COMMON_OFF
                End If
                ' "On" 以外は全部 Off
                If (myPermission.Equals(COMMON_ON)) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myPermission = COMMON_ON
                Else
                    myPermission = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>有効(無効)フラグ</summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Same write-back as IsPermission: an empty or Nothing Enable becomes "Off" the
                ' first time it is read here.
                If (String.IsNullOrEmpty(myEnable)) Then
                    myEnable = COMMON_OFF
                End If
                ' "On" 以外は全部 Off
                If (myEnable.Equals(COMMON_ON)) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    ' Setting the Boolean always stores exactly "On" or "Off", which the getter
                    ' then reads back unchanged.
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
