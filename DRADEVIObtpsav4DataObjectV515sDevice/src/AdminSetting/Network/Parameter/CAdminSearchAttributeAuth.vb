' Keeps three text settings, Permission, Enable and SearchAttribute, where the first two are
' switches stored as "On" or "Off". XmlSerializer sees only the string properties. IsPermission
' and IsEnable are XmlIgnore Boolean views that translate to and from that text. Copy builds a new
' instance field by field, and Equals compares the same three fields in the same order, so a new
' field must be added to both.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' 管理者検索属性認証クラス
    ''' </summary>
    Public Class CAdminSearchAttributeAuth

#Region "Constants Declaration"
        ''' <summary>共通項目・有効値</summary>
        Private Const COMMON_ON As String = "On"
        ''' <summary>共通項目・無効値</summary>
        Private Const COMMON_OFF As String = "Off"
#End Region

#Region "Properties Declaration"
        ''' <summary>
        ''' Permission プロパティ
        ''' </summary>
        ''' <value>Permission</value>
        ''' <returns>Permission</returns>
        Public Property Permission() As String
            Get
                Return myPermission
            End Get
            Set(ByVal value As String)
                myPermission = value
            End Set
        End Property
        ''' <summary>
        ''' Starts as "Off", so IsPermission is False on a new instance. The setter stores any text
        ''' without checking it, Nothing included.
        ''' </summary>
        Private myPermission As String = COMMON_OFF

        ''' <summary>
        ''' Enable プロパティ
        ''' </summary>
        ''' <value>Enable</value>
        ''' <returns>Enable</returns>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Also defaults to "Off", so IsEnable reads False until a caller sets it.
        ''' </summary>
        Private myEnable As String = COMMON_OFF

        ''' <summary>
        ''' SearchAttribute プロパティ
        ''' </summary>
        ''' <value>SearchAttribute</value>
        ''' <returns>SearchAttribute</returns>
        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal value As String)
                mySearchAttribute = value
            End Set
        End Property
        ''' <summary>
        ''' Empty by default and, unlike the two switches, it has no Boolean view.
        ''' </summary>
        Private mySearchAttribute As String = ""

#End Region

#Region "Constructor"

        ''' <summary>
        ''' インスタンス初期化処理
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーされたインスタンス</returns>
        Public Function Copy() As CAdminSearchAttributeAuth
            ' Assigning the strings gives an independent copy, because strings are immutable and a
            ' later assignment on either side leaves the other alone.
            Dim objInfo As New CAdminSearchAttributeAuth

            With objInfo
                ' Permission
                .Permission = Permission

                ' Enable
                .Enable = Enable

                .SearchAttribute = SearchAttribute
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CAdminSearchAttributeAuth) As Boolean
            ' Uses ordinal, case-sensitive String.Equals and stops at the first difference, so
            ' "on" and "On" are unequal. objInfo must not be Nothing, and neither may this
            ' instance's three strings, or NullReferenceException follows. A Nothing on objInfo's
            ' side just compares unequal. Because this overload takes this type, a call whose
            ' argument is typed as Object goes to Object.Equals and compares references instead.
            With objInfo
                ' Permission
                If Me.Permission.Equals(.Permission) = False Then
                    Return False
                End If

                ' Enable
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If

                If Me.SearchAttribute.Equals(.SearchAttribute) = False Then
                    Return False
                End If

            End With

            Return True
        End Function

#End Region

#Region "Property IsPermission"
        ''' <summary>
        ''' 有効/無効状態を取得します。
        ''' </summary>
        ''' <value>On/Off</value>
        ''' <returns>On/Offの判定</returns>
        <XmlIgnore()> _
        Public Property IsPermission() As Boolean
            Get
                ' Rewrites Nothing or "" to "Off", so reading IsPermission changes stored state.
                ' An instance with Permission = "" stops being Equal to a Copy taken earlier once
                ' this getter runs.
                If String.IsNullOrEmpty(myPermission) = True Then
                    myPermission = COMMON_OFF
                End If
                ' Only the exact text "On" yields True; "True" or "ON" read as False.
                If myPermission.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Leaves the field holding exactly "On" or "Off", whatever it held before.
                If value = True Then
                    myPermission = COMMON_ON
                Else
                    myPermission = COMMON_OFF
                End If
            End Set
        End Property
#End Region

#Region "Property IsEnable"
        ''' <summary>
        ''' 有効/無効状態を取得します。
        ''' </summary>
        ''' <value>On/Off</value>
        ''' <returns>On/Offの判定</returns>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Same normalisation as IsPermission: Nothing or "" becomes "Off" in the field
                ' before the test.
                If String.IsNullOrEmpty(myEnable) = True Then
                    myEnable = COMMON_OFF
                End If
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Setting True stores "On", so Enable then reads back as "On".
                If value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
#End Region
    End Class
End Namespace
