' Holds the scan function's network settings as strings for XML: an enable flag, the Ntlm mode,
' Ntlm user authentication, a Dfs switch, a default domain name and two AuthInfo switches. Enable
' and NtlmUserAuthentication are stored as "True"/"False" text, while DfsSetting,
' AuthInfoQuotation and AuthInfoRegister use "On"/"Off"; the XmlIgnore Is... properties convert
' each of these to Boolean. Reading an On/Off flag through its Is... property also rewrites a
' Nothing or empty value to "Off". After such a read, Equals no longer dereferences Nothing for
' that field.
Namespace AdminSetting.Network.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> Public Class CScanFunction

#Region " Member Defines "
        Private myEnable As String = "False"
        ''' <summary>
        ''' Holds one of the Mode_ constants, starting at V1; the setter does not check the value.
        ''' </summary>
        Private myNtlmSetting As String = Mode_V1
        ''' <summary>
        ''' The Boolean False becomes the text "False" through VB's implicit conversion, the same
        ''' format Enable uses.
        ''' </summary>
        Private myNtlmUserAuthentication As String = False
        Private myDfsSetting As String = COMMON_OFF
        ''' <summary>
        ''' A new instance starts with the domain text "DOMAIN", not an empty string.
        ''' </summary>
        Private myDefaultDomainName As String = "DOMAIN"
        Private myAuthInfoQuotation As String = COMMON_OFF
        Private myAuthInfoRegister As String = COMMON_OFF

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        Public Const Mode_V1 As String = "V1"
        Public Const Mode_V2 As String = "V2"
        Public Const Mode_V1V2 As String = "V1V2"
        Public Const Mode_Kerberos As String = "Kerberos"
        Public Const Mode_KerberosV1V2 As String = "KerberosV1V2"

#End Region

#Region " Property "
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property NtlmSetting() As String
            Get
                Return myNtlmSetting
            End Get
            Set(ByVal value As String)
                myNtlmSetting = value
            End Set
        End Property

        Public Property NtlmUserAuthentication() As String
            Get
                Return myNtlmUserAuthentication
            End Get
            Set(ByVal value As String)
                myNtlmUserAuthentication = value
            End Set
        End Property

        Public Property DfsSetting() As String
            Get
                Return myDfsSetting
            End Get
            Set(ByVal value As String)
                myDfsSetting = value
            End Set
        End Property

        Public Property DefaultDomainName() As String
            Get
                Return myDefaultDomainName
            End Get
            Set(ByVal value As String)
                myDefaultDomainName = value
            End Set
        End Property

        Public Property AuthInfoQuotation() As String
            Get
                Return myAuthInfoQuotation
            End Get
            Set(ByVal value As String)
                myAuthInfoQuotation = value
            End Set
        End Property
        Public Property AuthInfoRegister() As String
            Get
                Return myAuthInfoRegister
            End Get
            Set(ByVal value As String)
                myAuthInfoRegister = value
            End Set
        End Property
#End Region

#Region " Method "


        ''' <summary>
        ''' Copies all seven fields into a new instance. Strings are immutable, so sharing the
        ''' references gives an independent copy.
        ''' </summary>
        Public Function Copy() As CScanFunction

            Dim objInfo As New CScanFunction()
            With objInfo
                .Enable = Me.Enable
                .NtlmSetting = Me.NtlmSetting
                .NtlmUserAuthentication = Me.NtlmUserAuthentication
                .DfsSetting = Me.DfsSetting
                .DefaultDomainName = Me.DefaultDomainName
                .AuthInfoQuotation = Me.AuthInfoQuotation
                .AuthInfoRegister = Me.AuthInfoRegister
            End With
            Return objInfo
        End Function


        ''' <summary>
        ''' Compares the seven fields with ordinal String.Equals in declaration order and returns
        ''' False at the first mismatch. objInfo and each of this instance's fields must not be
        ''' Nothing, since they are dereferenced.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScanFunction) As Boolean

            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.NtlmSetting.Equals(.NtlmSetting) Then
                    Return False
                End If

                If Not Me.NtlmUserAuthentication.Equals(.NtlmUserAuthentication) Then
                    Return False
                End If

                If Not Me.DfsSetting.Equals(.DfsSetting) Then
                    Return False
                End If
                If Not Me.DefaultDomainName.Equals(.DefaultDomainName) Then
                    Return False
                End If
                If Not Me.AuthInfoQuotation.Equals(.AuthInfoQuotation) Then
                    Return False
                End If
                If Not Me.AuthInfoRegister.Equals(.AuthInfoRegister) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

#Region " Property "
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Converts the Enable text to Boolean, so "True" and "False" work, while "On" or
                ' other non-Boolean text throws InvalidCastException. The setter writes "True" or
                ' "False".
                Return Me.Enable
            End Get
            Set(ByVal value As Boolean)
                Me.Enable = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsNtlmUserAuthentication() As Boolean
            Get
                ' Applies the same conversion as IsEnable to NtlmUserAuthentication.
                Return Me.NtlmUserAuthentication
            End Get
            Set(ByVal value As Boolean)
                Me.NtlmUserAuthentication = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDfsSetting() As Boolean
            Get
                'Nothing対応 2010/02/08
                If (Me.myDfsSetting Is Nothing) OrElse (Me.DfsSetting.Length = 0) Then
                    ' Reading writes "Off" into the field as a side effect. OrElse checks the
                    ' field for Nothing first, so Length is never read on Nothing. For example, a
                    ' DfsSetting of "" becomes "Off" and the getter returns False.
                    Me.DfsSetting = COMMON_OFF
                End If

                ' Only "On" reads True; any other text, such as "on" or "True", reads False.
                If Me.DfsSetting.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes "On" or "Off", never empty, so a later read needs no repair.
                If value Then
                    Me.DfsSetting = COMMON_ON
                Else
                    Me.DfsSetting = COMMON_OFF
                End If
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAuthInfoQuotation() As Boolean
            Get
                'Nothing対応 2010/02/08
                If (Me.myAuthInfoQuotation Is Nothing) OrElse (Me.AuthInfoQuotation.Length = 0) Then
                    ' Repairs AuthInfoQuotation as IsDfsSetting does: a Nothing or empty value is
                    ' rewritten to "Off" before the ordinal comparison with "On".
                    Me.AuthInfoQuotation = COMMON_OFF
                End If

                If Me.AuthInfoQuotation.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.AuthInfoQuotation = COMMON_ON
                Else
                    Me.AuthInfoQuotation = COMMON_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAuthInfoRegister() As Boolean
            Get
                'Nothing対応 2010/02/08
                If (Me.myAuthInfoRegister Is Nothing) OrElse (Me.AuthInfoRegister.Length = 0) Then
                    ' Repairs AuthInfoRegister the same way, so reading the flag changes the
                    ' stored text. An instance that held "" then compares unequal to a copy taken
                    ' before the read.
                    Me.AuthInfoRegister = COMMON_OFF
                End If
                If Me.AuthInfoRegister.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.AuthInfoRegister = COMMON_ON
                Else
                    Me.AuthInfoRegister = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class


End Namespace
