Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' Authentication System Set Class
    ''' </summary>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CAuthSystemSetting

        ''' <summary>Authentication System Enable Flag (ON)</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>Authentication System Enable Flag (OFF)</summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>Enable/Disable : Kerberos Authentication</summary>
        Private myKerberos As String = COMMON_ON
        ''' <summary>
        ''' Get / Set : Enable/Disable : Kerberos Authentication
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Kerberos() As String
            Get
                Return myKerberos
            End Get
            Set(ByVal Value As String)
                ' Each authentication field holds "On" or "Off". Kerberos starts as "On" and the
                ' other five start as "Off". The setters accept any text.
                myKerberos = Value
            End Set
        End Property

        ''' <summary>Enable/Disable : NTLM V1 Authentication</summary>
        Private myNtlm_v1 As String = COMMON_OFF
        ''' <summary>
        ''' Get / Set : Enable/Disable : NTLM V1 Authentication
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Ntlm_v1() As String
            Get
                Return myNtlm_v1
            End Get
            Set(ByVal Value As String)
                myNtlm_v1 = Value
            End Set
        End Property

        ''' <summary>Enable/Disable : Digest-MD5 Authentication</summary>
        Private myDigest_Md5 As String = COMMON_OFF
        ''' <summary>
        ''' Get / Set : Enable/Disable : Digest-MD5 Authentication
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Digest_Md5() As String
            Get
                Return myDigest_Md5
            End Get
            Set(ByVal Value As String)
                myDigest_Md5 = Value
            End Set
        End Property

        ''' <summary>Enable/Disable : CRAM-MD5 Authentication</summary>
        Private myCram_Md5 As String = COMMON_OFF
        ''' <summary>
        ''' Get / Set : Enable/Disable : CRAM-MD5 Authentication
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Cram_Md5() As String
            Get
                Return myCram_Md5
            End Get
            Set(ByVal Value As String)
                myCram_Md5 = Value
            End Set
        End Property

        ''' <summary>Enable/Disable : LOGIN Authentication</summary>
        Private myLogin As String = COMMON_OFF
        ''' <summary>
        ''' Get / Set : Enable/Disable : LOGIN Authentication
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Login() As String
            Get
                Return myLogin
            End Get
            Set(ByVal Value As String)
                myLogin = Value
            End Set
        End Property

        ''' <summary>Enable/Disable : PLAIN Authentication</summary>
        Private myPlain As String = COMMON_OFF
        ''' <summary>
        ''' Get / Set : Enable/Disable : PLAIN Authentication
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Plain() As String
            Get
                Return myPlain
            End Get
            Set(ByVal Value As String)
                myPlain = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>Create the class clone</summary>
        ''' <returns>The class clone</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthSystemSetting
            Dim objInfo As New CAuthSystemSetting

            With objInfo
                ' Copy and Equals each list all six fields. A new authentication field must be
                ' added to both, or copies drop it and comparisons ignore it.
                .Kerberos = Me.Kerberos
                .Ntlm_v1 = Me.Ntlm_v1
                .Digest_Md5 = Me.Digest_Md5
                .Cram_Md5 = Me.Cram_Md5
                .Login = Me.Login
                .Plain = Me.Plain
            End With

            Return objInfo
        End Function

        ''' <summary>Check equality with the class object entered by argument</summary>
        ''' <param name="objInfo">the class you want to check</param>
        ''' <returns>True:equal, False:not equal</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthSystemSetting) As Boolean
            With objInfo
                ' objInfo must not be Nothing, and a Nothing field on this side throws.
                ' String.Equals is case-sensitive, so "on" differs from "On".
                If Not Me.Kerberos.Equals(.Kerberos) Then
                    Return False
                End If
                If Not Me.Ntlm_v1.Equals(.Ntlm_v1) Then
                    Return False
                End If
                If Not Me.Digest_Md5.Equals(.Digest_Md5) Then
                    Return False
                End If
                If Not Me.Cram_Md5.Equals(.Cram_Md5) Then
                    Return False
                End If
                If Not Me.Login.Equals(.Login) Then
                    Return False
                End If
                If Not Me.Plain.Equals(.Plain) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>Property for myKerberos element</summary>
        ''' <value>True is On, False is Off</value>
        ''' <returns>True is On, False is Off</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsKerberos() As Boolean
            Get
                ' In VB, comparing a string with = Nothing is true for both Nothing and "".
                ' Reading IsKerberos then writes "Off", so a read changes Kerberos and what is
                ' serialised. An emptied Kerberos becomes "Off" even though its default is "On".
                If myKerberos = Nothing OrElse myKerberos.Length = 0 Then
                    myKerberos = COMMON_OFF
                End If

                ' Any value other than exactly "On" gives False.
                If myKerberos.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal blnKerberos As Boolean)
                ' The setter only ever writes COMMON_ON or COMMON_OFF. A value set through an Is*
                ' property therefore always serialises as "On" or "Off".
                If blnKerberos = True Then
                    myKerberos = COMMON_ON
                Else
                    myKerberos = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>Property for myNtlm_v1 element</summary>
        ''' <value>True is On, False is Off</value>
        ''' <returns>True is On, False is Off</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsNtlm_v1() As Boolean
            Get
                ' As in IsKerberos, this getter and the four below it rewrite an empty or Nothing
                ' field to "Off" before comparing, changing the stored text.
                If myNtlm_v1 = Nothing OrElse myNtlm_v1.Length = 0 Then
                    myNtlm_v1 = COMMON_OFF
                End If

                If myNtlm_v1.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal blnNtlm_v1 As Boolean)
                If blnNtlm_v1 = True Then
                    myNtlm_v1 = COMMON_ON
                Else
                    myNtlm_v1 = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>Property for myDigest_Md5 element</summary>
        ''' <value>True is On, False is Off</value>
        ''' <returns>True is On, False is Off</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsDigest_Md5() As Boolean
            Get
                If myDigest_Md5 = Nothing OrElse myDigest_Md5.Length = 0 Then
                    myDigest_Md5 = COMMON_OFF
                End If

                If myDigest_Md5.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal blnDigest_Md5 As Boolean)
                If blnDigest_Md5 = True Then
                    myDigest_Md5 = COMMON_ON
                Else
                    myDigest_Md5 = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>Property for myCram_Md5 element</summary>
        ''' <value>True is On, False is Off</value>
        ''' <returns>True is On, False is Off</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsCram_Md5() As Boolean
            Get
                If myCram_Md5 = Nothing OrElse myCram_Md5.Length = 0 Then
                    myCram_Md5 = COMMON_OFF
                End If

                If myCram_Md5.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal blnCram_Md5 As Boolean)
                If blnCram_Md5 = True Then
                    myCram_Md5 = COMMON_ON
                Else
                    myCram_Md5 = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>Property for myLogin element</summary>
        ''' <value>True is On, False is Off</value>
        ''' <returns>True is On, False is Off</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsLogin() As Boolean
            Get
                If myLogin = Nothing OrElse myLogin.Length = 0 Then
                    myLogin = COMMON_OFF
                End If

                If myLogin.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal blnLogin As Boolean)
                If blnLogin = True Then
                    myLogin = COMMON_ON
                Else
                    myLogin = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>Property for myPlain element</summary>
        ''' <value>True is On, False is Off</value>
        ''' <returns>True is On, False is Off</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsPlain() As Boolean
            Get
                If myPlain = Nothing OrElse myPlain.Length = 0 Then
                    myPlain = COMMON_OFF
                End If

                If myPlain.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal blnPlain As Boolean)
                If blnPlain = True Then
                    myPlain = COMMON_ON
                Else
                    myPlain = COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
