' Holds authorization settings as five strings. EnableAuthority and ExtractImage are Boolean flags
' kept as the text "True" or "False", alongside a password and two level values taken from the
' constants below. IsEnableAuthority and IsEnableExtractImage convert between that text and
' Boolean. The constructor and SetDefault set identical defaults, and Copy and Equals work field
' by field over all five strings.
Namespace Address.Parameter
    ''' <summary>
    ''' 認証設定.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="AuthorizeSetting")> _
    Public Class CAuthorizeSetting

        ''' <summary>
        ''' The flag is held as text. CStr(False) gives the default "False" regardless of culture.
        ''' </summary>
        Private myEnableAuthority As String
        Private myChangeAuthorizePassword As String
        Private myPermitPrintLevel As String
        Private myPermitChangeLevel As String
        Private myExtractImage As String

        ''' <summary>
        ''' 印刷許容レベル
        ''' </summary>
        ''' <remarks></remarks>
        Public Const PermitPrintLevel_Deneid As String = "deneid"
        ''' <summary>
        ''' Equals compares level values with String.Equals, so case matters: "admit" and "Admit"
        ''' differ.
        ''' </summary>
        Public Const PermitPrintLevel_LowResolution As String = "LowResolution"
        Public Const PermitPrintLevel_Admit As String = "admit"
        Public Const PermitPrintLevel_Unidentified As String = "Unidentified"

        ''' <summary>
        ''' 設定変更許容レベル.
        ''' </summary>
        ''' <remarks></remarks>
        Public Const PermitChangeLevel_Type1 As String = "Type1"
        ''' <summary>
        ''' The constructor and SetDefault both start PermitChangeLevel at Type1.
        ''' </summary>
        Public Const PermitChangeLevel_Type2 As String = "Type2"
        Public Const PermitChangeLevel_Type3 As String = "Type3"
        Public Const PermitChangeLevel_Type4 As String = "Type4"
        Public Const PermitChangeLevel_Type5 As String = "Type5"
        Public Const PermitChangeLevel_Type6 As String = "Type6"
        Public Const PermitChangeLevel_Unidentified As String = "Unidentified"

        ''' <summary>
        ''' 認証を行うかを設定します。PSR/MFP
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EnableAuthority() As String
            Get
                Return Me.myEnableAuthority
            End Get
            Set(ByVal Value As String)
                Me.myEnableAuthority = Value
            End Set
        End Property

        ''' <summary>
        ''' 認証許容レベルでの設定を、
        ''' 認証するユーザーアカウントの所属モードと同じモードでのみ認証するかを設定します。PSR/MFP
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ChangeAuthorizePassword() As String
            Get
                Return Me.myChangeAuthorizePassword
            End Get
            Set(ByVal Value As String)
                Me.myChangeAuthorizePassword = Value
            End Set
        End Property

        ''' <summary>
        ''' 許容印刷レベル.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PermitPrintLevel() As String
            Get
                Return Me.myPermitPrintLevel
            End Get
            Set(ByVal Value As String)
                Me.myPermitPrintLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' 認証許容レベル.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PermitChangeLevel() As String
            Get
                Return Me.myPermitChangeLevel
            End Get
            Set(ByVal Value As String)
                Me.myPermitChangeLevel = Value
            End Set
        End Property

        Public Property ExtractImage() As String
            Get
                Return Me.myExtractImage
            End Get
            Set(ByVal Value As String)
                Me.myExtractImage = Value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' SetDefault repeats these exact values, so the two must be changed together.
            Me.myEnableAuthority = CStr(False)
            Me.myChangeAuthorizePassword = ""
            Me.myPermitPrintLevel = PermitPrintLevel_Deneid
            Me.myPermitChangeLevel = PermitChangeLevel_Type1
            Me.myExtractImage = CStr(False)
        End Sub

        ''' <summary>
        ''' コピーの作成.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthorizeSetting

            ' The copy is fully independent, because every field is an immutable string.
            Dim objReturn As New CAuthorizeSetting

            With objReturn

                .EnableAuthority = Me.EnableAuthority
                .ChangeAuthorizePassword = Me.ChangeAuthorizePassword
                .PermitPrintLevel = Me.PermitPrintLevel
                .PermitChangeLevel = Me.PermitChangeLevel
                .ExtractImage = Me.ExtractImage

            End With

            Return objReturn

        End Function

        ''' <summary>
        ''' メンバの比較.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthorizeSetting) As Boolean

            ' objInfo must not be Nothing, and this instance's fields must be set, because each
            ' check calls Equals on them. The comparison is ordinal and case-sensitive. A flag
            ' stored as "true" therefore does not equal "True", even though both read as True
            ' through the Is properties.
            With objInfo

                If Me.EnableAuthority.Equals(.EnableAuthority) = False Then
                    Return False
                End If

                If Me.ChangeAuthorizePassword.Equals(.ChangeAuthorizePassword) = False Then
                    Return False
                End If

                If Me.PermitPrintLevel.Equals(.PermitPrintLevel) = False Then
                    Return False
                End If

                If Me.PermitChangeLevel.Equals(.PermitChangeLevel) = False Then
                    Return False
                End If

                If Me.ExtractImage.Equals(.ExtractImage) = False Then
                    Return False
                End If


            End With

            Return True

        End Function

        Public Property IsEnableAuthority() As Boolean
            Get
                ' CBool parses "True" and "False" in any case, and reads numeric text as True when
                ' nonzero and False when zero. Empty or other text throws InvalidCastException.
                Return CBool(Me.myEnableAuthority)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes back the text "True" or "False", which normalises whatever form was
                ' stored before.
                Me.myEnableAuthority = CStr(Value)
            End Set
        End Property

        Public Property IsEnableExtractImage() As Boolean
            Get
                ' Applies the same conversion as IsEnableAuthority to ExtractImage.
                Return CBool(Me.myExtractImage)
            End Get
            Set(ByVal Value As Boolean)
                Me.myExtractImage = CStr(Value)
            End Set
        End Property


        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets in place to the constructor's values, so existing references to this object
            ' see the defaults.
            Me.myEnableAuthority = CStr(False)
            Me.myChangeAuthorizePassword = ""
            Me.myPermitPrintLevel = PermitPrintLevel_Deneid
            Me.myPermitChangeLevel = PermitChangeLevel_Type1
            Me.myExtractImage = CStr(False)
        End Sub

    End Class
End Namespace
