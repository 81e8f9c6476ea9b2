' Holds six on/off switches for authentication mechanisms, each stored as the string "On" or "Off"
' so that XmlSerializer writes the string properties and skips the Boolean Is* views marked
' XmlIgnore. The constructor turns Kerberos on and the other five off. Copy and Equals work field
' by field through the string properties. Each Is* getter first turns an empty or Nothing field
' into "Off" and then compares it, so reading a flag can change the stored value.
Option Explicit On

Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CAuthSystemSetting

        ''' <summary>
        ''' The backing fields hold raw text. Any string is kept exactly as set or deserialized,
        ''' including values other than the two constants.
        ''' </summary>
        Private myKerberos As String
        Private myNtlm_v1 As String
        Private myDigest_Md5 As String
        Private myCram_Md5 As String
        Private myLogin As String
        Private myPlain As String

        ''' <summary>
        ''' These are exact tokens. The Is* getters compare with String.Equals, so only "On" reads
        ''' as True and "on" or "ON" reads as False.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Property Kerberos() As String
            Get
                Return Me.myKerberos
            End Get
            Set(ByVal value As String)
                Me.myKerberos = value
            End Set
        End Property

        Public Property Ntlm_v1() As String
            Get
                Return Me.myNtlm_v1
            End Get
            Set(ByVal value As String)
                Me.myNtlm_v1 = value
            End Set
        End Property

        Public Property Digest_Md5() As String
            Get
                Return Me.myDigest_Md5
            End Get
            Set(ByVal value As String)
                Me.myDigest_Md5 = value
            End Set
        End Property

        Public Property Cram_Md5() As String
            Get
                Return Me.myCram_Md5
            End Get
            Set(ByVal value As String)
                Me.myCram_Md5 = value
            End Set
        End Property

        Public Property Login() As String
            Get
                Return Me.myLogin
            End Get
            Set(ByVal value As String)
                Me.myLogin = value
            End Set
        End Property

        Public Property Plain() As String
            Get
                Return Me.myPlain
            End Get
            Set(ByVal value As String)
                Me.myPlain = value
            End Set
        End Property

        ''' <summary>
        ''' Only Kerberos starts enabled; all other mechanisms start as "Off".
        ''' </summary>
        Public Sub New()
            Me.myKerberos = COMMON_ON
            Me.myNtlm_v1 = COMMON_OFF
            Me.myDigest_Md5 = COMMON_OFF
            Me.myCram_Md5 = COMMON_OFF
            Me.myLogin = COMMON_OFF
            Me.myPlain = COMMON_OFF
        End Sub

        ''' <summary>
        ''' Strings are immutable, so assigning them field by field gives an independent instance.
        ''' Later changes to the copy do not reach this one.
        ''' </summary>
        Public Function Copy() As CAuthSystemSetting
            Dim ItemCopy As New CAuthSystemSetting
            With ItemCopy
                .Kerberos = Me.Kerberos
                .Ntlm_v1 = Me.Ntlm_v1
                .Digest_Md5 = Me.Digest_Md5
                .Cram_Md5 = Me.Cram_Md5
                .Login = Me.Login
                .Plain = Me.Plain
            End With
            Return ItemCopy
        End Function

        ''' <summary>
        ''' Compares all six strings ordinally and stops at the first difference. objInfo and each
        ''' of this instance's strings must be non-Nothing. A Nothing string on the argument side
        ''' simply gives False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthSystemSetting) As Boolean
            With objInfo
                If Not Me.Kerberos.Equals(.Kerberos) Then Return False
                If Not Me.Ntlm_v1.Equals(.Ntlm_v1) Then Return False
                If Not Me.Digest_Md5.Equals(.Digest_Md5) Then Return False
                If Not Me.Cram_Md5.Equals(.Cram_Md5) Then Return False
                If Not Me.Login.Equals(.Login) Then Return False
                If Not Me.Plain.Equals(.Plain) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML; the Kerberos string property carries
        ''' the state.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsKerberos() As Boolean
            Get
                ' Writes "Off" into the field itself when it is empty or Nothing. A later Equals
                ' then sees "Off" instead of the empty value.
                If String.IsNullOrEmpty(Me.myKerberos) Then Me.myKerberos = COMMON_OFF
                If Me.myKerberos.Equals(COMMON_ON) Then Return True Else Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Only the two tokens are written, so a value set here reads back unchanged
                ' through the getter.
                If Value Then
                    Me.myKerberos = COMMON_ON
                Else
                    Me.myKerberos = COMMON_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsNtlm_v1() As Boolean
            Get
                ' Same normalize-then-compare rule as IsKerberos. An unrecognized value such as
                ' "True" reads as False.
                If String.IsNullOrEmpty(Me.myNtlm_v1) Then Me.myNtlm_v1 = COMMON_OFF
                If Me.myNtlm_v1.Equals(COMMON_ON) Then Return True Else Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myNtlm_v1 = COMMON_ON
                Else
                    Me.myNtlm_v1 = COMMON_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDigest_Md5() As Boolean
            Get
                If String.IsNullOrEmpty(Me.myDigest_Md5) Then Me.myDigest_Md5 = COMMON_OFF
                If Me.myDigest_Md5.Equals(COMMON_ON) Then Return True Else Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myDigest_Md5 = COMMON_ON
                Else
                    Me.myDigest_Md5 = COMMON_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsCram_Md5() As Boolean
            Get
                If String.IsNullOrEmpty(Me.myCram_Md5) Then Me.myCram_Md5 = COMMON_OFF
                If Me.myCram_Md5.Equals(COMMON_ON) Then Return True Else Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myCram_Md5 = COMMON_ON
                Else
                    Me.myCram_Md5 = COMMON_OFF
                End If
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLogin() As Boolean
            Get
                If String.IsNullOrEmpty(Me.myLogin) Then Me.myLogin = COMMON_OFF
                If Me.myLogin.Equals(COMMON_ON) Then Return True Else Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myLogin = COMMON_ON
                Else
                    Me.myLogin = COMMON_OFF
                End If
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPlain() As Boolean
            Get
                If String.IsNullOrEmpty(Me.myPlain) Then Me.myPlain = COMMON_OFF
                If Me.myPlain.Equals(COMMON_ON) Then Return True Else Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myPlain = COMMON_ON
                Else
                    Me.myPlain = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
