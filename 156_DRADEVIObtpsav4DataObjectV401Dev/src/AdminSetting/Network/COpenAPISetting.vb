' Holds the OpenAPI network settings as strings plus one nested strength object, serialized under
' the XML type name "OpenApi". Callers take a detached duplicate with Copy and later test it
' against the live object with the typed Equals, which checks every stored member. Copy and Equals
' must therefore cover the same members, or edits to a missing member go unnoticed. No member
' validates its input, so each string keeps whatever text a caller or the XML reader supplies.
Namespace AdminSetting.Network

    ''' <summary>
    ''' OpenAPISetting
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>2012/04/01 8th Integration Inherits</history>
    <Xml.Serialization.XmlType(TypeName:="OpenApi")> _
     Public Class COpenAPISetting

#Region "Property"

        ''' <summary>
        ''' CType(False, String) gives the text "False", so a new object starts with that exact
        ''' spelling. Equals compares ordinally, so "false" from elsewhere would not match it.
        ''' </summary>
        Private myOpenApiEnable As String = CType(False, String)
        ''' <summary>OpenAPI</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property OpenApiEnable() As String
            Get
                Return myOpenApiEnable
            End Get
            Set(ByVal Value As String)
                myOpenApiEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Port numbers are kept as text with no range check, so "80" and "080" count as different
        ''' values in Equals.
        ''' </summary>
        Private myPortNo As String = ""
        ''' <summary>Port</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        Private myUserName As String = ""
        ''' <summary>SA-UserName</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property

        ''' <summary>
        ''' Like the other strings here, this is a public read-write property without XmlIgnore, so
        ''' XmlSerializer writes it with the rest of the settings.
        ''' </summary>
        Private myPassword As String = ""
        ''' <summary>SA-Password</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        Private mySsl As String = ""
        ''' <summary>Encryption</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property Ssl() As String
            Get
                Return mySsl
            End Get
            Set(ByVal Value As String)
                mySsl = Value
            End Set
        End Property

        ''' <summary>
        ''' Created eagerly so VerificationStrength is never Nothing on a new object. Copy and
        ''' Equals both call members on it and would throw NullReferenceException if a caller
        ''' assigned Nothing.
        ''' </summary>
        Private myVerificationStrength As New Parameter.CVerificationStrength
        ''' <summary>cipher suites(Encryption Strength)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As Parameter.CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts at OpenApiSsl_Off ("Off"). The three OpenApiSsl_ constants name the spellings for
        ''' this property, but the setter stores any text.
        ''' </summary>
        Private myOpenApiSsl As String = OpenApiSsl_Off
        ''' <summary>SSL</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property OpenApiSsl() As String
            Get
                Return myOpenApiSsl
            End Get
            Set(ByVal Value As String)
                myOpenApiSsl = Value
            End Set
        End Property

        Private mySslPortNo As String = ""
        ''' <summary>SSL-PortNo</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property

        ''' <summary>OpenApiSsl_Off</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const OpenApiSsl_Off As String = "Off"

        ''' <summary>OpenApiSsl_SslOnly</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const OpenApiSsl_SslOnly As String = "SslOnly"

        ''' <summary>OpenApiSsl_SslBoth</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const OpenApiSsl_SslBoth As String = "SslBoth"

#End Region

        ''' <summary>
        ''' COpenAPISettingオブジェクトのコピー
        ''' </summary>
        ''' <returns>COpenAPISettingオブジェクト</returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Function Copy() As COpenAPISetting
            ' Builds a fresh instance through the public setters. Sharing the strings is harmless
            ' because .NET strings are immutable; only the nested object is treated differently.
            Dim objInfo As New COpenAPISetting

            With objInfo
                .OpenApiEnable = Me.OpenApiEnable
                .PortNo = Me.PortNo
                .UserName = Me.UserName
                .Password = Me.Password
                .Ssl = Me.Ssl
                ' Assigns the result of VerificationStrength.Copy rather than this object's own
                ' reference.
                .VerificationStrength = Me.VerificationStrength.Copy
                .OpenApiSsl = Me.OpenApiSsl
                .SslPortNo = Me.SslPortNo

            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' COpenAPISettingオブジェクトの内容が等しいかを返す
        ''' </summary>
        ''' <param name="objInfo">比較対象のCOpenAPISettingオブジェクト</param>
        ''' <returns>True:等しい False:等しくない</returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISetting) As Boolean

            ' Inside With objInfo every dotted member is read from the argument, so passing
            ' Nothing throws instead of returning False. Each test is an ordinal, case-sensitive
            ' String.Equals and returns at the first mismatch.
            With objInfo
                If Not OpenApiEnable.Equals(.OpenApiEnable) Then Return False

                If Not PortNo.Equals(.PortNo) Then Return False

                If Not UserName.Equals(.UserName) Then Return False

                If Not Password.Equals(.Password) Then Return False

                ' The order here differs from Copy, with VerificationStrength checked before Ssl.
                ' The result is unaffected because all eight members must match.
                If Not VerificationStrength.Equals(.VerificationStrength) Then Return False

                If Not OpenApiSsl.Equals(.OpenApiSsl) Then Return False

                If Not Ssl.Equals(.Ssl) Then Return False

                If Not SslPortNo.Equals(.SslPortNo) Then Return False
            End With

            ' Reached only when all eight members matched. As an Overloads taking COpenAPISetting,
            ' it is chosen only for arguments typed that way; calls through Object still use the
            ' inherited reference comparison.
            Return True
        End Function
    End Class

End Namespace
