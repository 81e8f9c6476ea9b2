' Keeps the permanent security settings for XML exchange: the security and admin setting levels,
' the HDD password and erase options, a nested temporary-overwrite object, and two flags kept as
' strings that start as "False". IsHddEncipher gives a Boolean view over the same field as
' HddEncipher and is excluded from XML, so only the string form is written and read. Copy and
' Equals cover the seven settings in declaration order, and two helpers turn the security level
' and password agreement strings into Boolean answers.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    <Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObject.Device.AdminSetting.Permanent")> _
    Public Class CSecurity
#Region "定数定義"
        ''' <summary>
        ''' Values expected in SecurityLevel; IsSerurityLevelHigh tests only for SecurityLevel_None.
        ''' </summary>
        Public Const SecurityLevel_None As String = "None"             'セキュリティレベル なし
        Public Const SecurityLevel_High As String = "High"             'セキュリティレベル 高セキュリティレベル

        Public Const AdminSettingLevel_None As String = "None"         '管理設定レベル なし
        Public Const AdminSettingLevel_Level1 As String = "Level1"     '管理設定レベル レベル1
        Public Const AdminSettingLevel_Level12 As String = "Level12"   '管理設定レベル レベル2
#End Region

#Region "メンバー"
        Private mySecurityLevel As String = SecurityLevel_None          'セキュリティレベル
        Private myHddPassword As String = ""                            'HDDパスワード
        ''' <summary>
        ''' The erase mode defaults to the literal "Mode1"; no constant in this class names it.
        ''' </summary>
        Private myHddOverwriteErase As String = "Mode1"                 'HDD上書き消去
        Private myHddTemporaryOverwrite As New CHddTemporaryOverwrite   'HDD自動上書き消去
        Private myAdminSettingLevel As String = AdminSettingLevel_None  '管理設定レベル
        ''' <summary>
        ''' The Boolean False is converted to the string "False" on assignment, so both flags start
        ''' as "False".
        ''' </summary>
        Private myPasswordAgreement As String = False                   'パスワード同意確認
        Private myHddEncipher As String = False                         '暗号化後保存設定
#End Region

#Region "プロパティ"
        Public Property SecurityLevel() As String
            Set(ByVal value As String)
                mySecurityLevel = value
            End Set
            Get
                Return mySecurityLevel
            End Get
        End Property

        Public Property HddPassword() As String
            Set(ByVal value As String)
                myHddPassword = value
            End Set
            Get
                Return myHddPassword
            End Get
        End Property

        Public Property HddOverwriteErase() As String
            Set(ByVal value As String)
                myHddOverwriteErase = value
            End Set
            Get
                Return myHddOverwriteErase
            End Get
        End Property

        Public Property HddTemporaryOverwrite() As CHddTemporaryOverwrite
            Set(ByVal value As CHddTemporaryOverwrite)
                myHddTemporaryOverwrite = value
            End Set
            Get
                Return myHddTemporaryOverwrite
            End Get
        End Property

        Public Property AdminSettingLevel() As String
            Set(ByVal value As String)
                myAdminSettingLevel = value
            End Set
            Get
                Return myAdminSettingLevel
            End Get
        End Property

        Public Property PasswordAgreement() As String
            Set(ByVal value As String)
                myPasswordAgreement = value
            End Set
            Get
                Return myPasswordAgreement
            End Get
        End Property

        Public Property HddEncipher() As String
            Set(ByVal value As String)
                myHddEncipher = value
            End Set
            Get
                Return myHddEncipher
            End Get
        End Property

#End Region

#Region "Xml入出力用プロパティ"
        ''' <summary>
        ''' Writing True stores "True" through the string field. Reading converts the stored string
        ''' to Boolean: "True" or "False" in any case works, a numeric string gives True when it is
        ''' nonzero, and other text such as "" throws InvalidCastException.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsHddEncipher() As Boolean
            Set(ByVal value As Boolean)
                myHddEncipher = value
            End Set
            Get
                Return myHddEncipher
            End Get
        End Property
#End Region

#Region "コンストラクタ"
        Public Sub New()
        End Sub
#End Region

#Region "コピー関数"
        ''' <summary>
        ''' HddTemporaryOverwrite is the only member taken through a Copy function; the other six
        ''' are strings assigned as they are.
        ''' </summary>
        Public Function Copy() As CSecurity
            Dim ret As New CSecurity
            With ret
                .SecurityLevel = SecurityLevel
                .HddPassword = HddPassword
                .HddOverwriteErase = HddOverwriteErase
                .HddTemporaryOverwrite = HddTemporaryOverwrite.Copy
                .AdminSettingLevel = AdminSettingLevel
                .PasswordAgreement = PasswordAgreement
                .HddEncipher = HddEncipher
            End With
            Return ret
        End Function
#End Region

#Region "一致検査関数"
        ''' <summary>
        ''' 一致検査
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSecurity) As Boolean
            ' objInfo and the HddTemporaryOverwrite on this side must not be Nothing. Every string
            ' compares ordinally, so a HddEncipher of "true" differs from "True" even though
            ' IsHddEncipher reads both as True.
            With objInfo
                If Not SecurityLevel.Equals(.SecurityLevel) Then
                    Return False
                End If
                If Not HddPassword.Equals(.HddPassword) Then
                    Return False
                End If
                If Not HddOverwriteErase.Equals(.HddOverwriteErase) Then
                    Return False
                End If
                If Not HddTemporaryOverwrite.Equals(.HddTemporaryOverwrite) Then
                    Return False
                End If
                If Not AdminSettingLevel.Equals(.AdminSettingLevel) Then
                    Return False
                End If
                If Not PasswordAgreement.Equals(.PasswordAgreement) Then
                    Return False
                End If
                If Not HddEncipher.Equals(.HddEncipher) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

#Region "一致検査関数(ID、パスワード依存部分)"
        ''' <summary>
        ''' Returns False only when the level is exactly "None"; any other value, including "",
        ''' "none" or Nothing, returns True. The constant is the receiver of Equals, so a Nothing
        ''' field does not throw.
        ''' </summary>
        Public Function IsSerurityLevelHigh() As Boolean
            If SecurityLevel_None.Equals(mySecurityLevel) Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Compares against Boolean.TrueString, "True", ordinally: "True" gives True, while "true",
        ''' "False", "" and Nothing give False. This is stricter than the Boolean conversion used by
        ''' IsHddEncipher.
        ''' </summary>
        Public Function IsPasswordAgreement() As Boolean
            If Boolean.TrueString.Equals(myPasswordAgreement) = True Then
                Return True
            End If
            Return False
        End Function
#End Region

    End Class
End Namespace
