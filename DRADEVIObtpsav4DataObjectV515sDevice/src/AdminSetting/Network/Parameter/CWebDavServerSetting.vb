' Holds a WebDAV server configuration. The enable switch, SSL mode and initial-password check are
' stored as strings for XML, and the switches also have Boolean views marked XmlIgnore. A counter
' password is kept with a write flag and a current value. The write flag and the re-entered
' password live only in memory, because their properties are XmlIgnore. Copy carries every field
' except the re-entered password. Equals compares the same set, but reads the enable switch
' through its Boolean view and checks the counter password only when writing is flagged.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
<XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
Public Class CWebDavServerSetting
    Private myEnable As String
    Private mySSL As String
    Private myCounterPassword As String
    ''' <summary>
    ''' Its only accessor, IsCounterPasswordWrite, is XmlIgnore, so an object built by the XML
    ''' serializer keeps the constructor's False here.
    ''' </summary>
    Private myCounterPasswordWrite As Boolean
    Private myCurrentCounterPassword As String

    'Protect Add Start 20090226
    Private myInitialPasswordCheck As String 'DataProperty
    '/Protect Add End 20090226 

    Public Const ENABLE_ON As String = "On"
    Public Const ENABLE_OFF As String = "Off"
    ''' <summary>
    ''' Ssl has no Boolean view; it holds one of these three names directly, and Equals compares it
    ''' as text.
    ''' </summary>
    Public Const SSL_OFF As String = "Off"
    Public Const SSL_ONLY As String = "SslOnly"
    Public Const SSL_BOTH As String = "SslBoth"

    ''' <summary>
    ''' This field is neither copied nor compared. It never affects Equals, and a Copy starts with
    ''' it as "".
    ''' </summary>
    Private myReinputPass As String

#Region "DataProperty(AuthorityList)"

    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal value As String)
            Me.myEnable = value
        End Set
    End Property

    Public Property Ssl() As String
        Get
            Return Me.mySSL
        End Get
        Set(ByVal value As String)
            Me.mySSL = value
        End Set
    End Property

    'Protect Add Start 20090226
    Public Property CurrentCounterPassword() As String
        Get
            Return Me.myCurrentCounterPassword
        End Get
        Set(ByVal value As String)
            Me.myCurrentCounterPassword = value
        End Set
    End Property
    'Protect Add End 20090226

    Public Property CounterPassword() As String
        Get
            Return Me.myCounterPassword
        End Get
        Set(ByVal value As String)
            Me.myCounterPassword = value
        End Set
    End Property

    'Protect Add Start 20090226
    Public Property InitialPasswordCheck() As String
        Get
            Return Me.myInitialPasswordCheck
        End Get
        Set(ByVal value As String)
            Me.myInitialPasswordCheck = value
        End Set
    End Property
    '/Protect Add End 20090226

#End Region

#Region "Method"

    ''' <summary>
    ''' Every string starts non-Nothing, as "Off" or "". Equals relies on this when it calls .Equals
    ''' on this object's CurrentCounterPassword and InitialPasswordCheck.
    ''' </summary>
    Public Sub New()
        myReinputPass = ""
        Me.myEnable = CWebDavServerSetting.ENABLE_OFF
        Me.mySSL = CWebDavServerSetting.SSL_OFF
        Me.myCounterPassword = String.Empty
        Me.myCounterPasswordWrite = False
        Me.myCurrentCounterPassword = String.Empty
        'Protect Add Start 20090226
        Me.myInitialPasswordCheck = String.Empty
        '/Protect Add End 20090226
    End Sub

    Public Function Copy() As CWebDavServerSetting
        Dim objCopy As New CWebDavServerSetting

        With objCopy
            .Enable = Me.Enable
            .Ssl = Me.Ssl
            .CounterPassword = Me.CounterPassword
            .IsCounterPasswordWrite = Me.IsCounterPasswordWrite
            .CurrentCounterPassword = Me.CurrentCounterPassword
            .InitialPasswordCheck = Me.InitialPasswordCheck
        End With
        Return objCopy
    End Function

    ''' <summary>
    ''' Enable is compared through IsEnable, so "Off", "" and any text other than "On" all count as
    ''' equal. The write flags are compared before the passwords, so both sides agree on the flag by
    ''' the time the password is checked. For example, two objects with the flag False and passwords
    ''' "a" and "b" are equal.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CWebDavServerSetting) As Boolean
        Dim objComp As CWebDavServerSetting = objInfo

        If Me.IsEnable <> objComp.IsEnable Then
            Return False
        End If

        ' The VB <> operator treats Nothing and "" as the same string, unlike the .Equals calls
        ' further down.
        If Me.Ssl <> objComp.Ssl Then
            Return False
        End If

        If Me.IsCounterPasswordWrite <> objComp.IsCounterPasswordWrite Then
            Return False
        End If

        If Me.IsCounterPasswordWrite AndAlso (Me.CounterPassword <> objComp.CounterPassword) Then
            Return False
        End If

        ' These calls run on this object's value, so a Nothing here throws. A Nothing on objInfo's
        ' side just gives False.
        If Me.CurrentCounterPassword.Equals(objComp.CurrentCounterPassword) = False Then
            Return False
        End If

        If Me.InitialPasswordCheck.Equals(objComp.InitialPasswordCheck) = False Then
            Return False
        End If

        objComp = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Unlike IsInitialPasswordCheck, this getter does not rewrite an empty Enable. It reads
    ''' anything but exact "On" as False.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            If Me.myEnable = CWebDavServerSetting.ENABLE_ON Then
                Return True
            End If

            Return False
        End Get
        Set(ByVal value As Boolean)
            If value Then
                Me.myEnable = CWebDavServerSetting.ENABLE_ON
            Else
                Me.myEnable = CWebDavServerSetting.ENABLE_OFF
            End If
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsCounterPasswordWrite() As Boolean
        Get
            Return Me.myCounterPasswordWrite
        End Get
        Set(ByVal value As Boolean)
            Me.myCounterPasswordWrite = value
        End Set
    End Property

    'Protect Add Start 20091026
    <XmlIgnore()> _
    Public Property IsInitialPasswordCheck() As Boolean
        Get
            ' An unset value is rewritten to "Off" in the field on read. For example, a new object
            ' (value "") and one holding "Off" compare unequal in Equals until this getter has
            ' been read on the first.
            If (myInitialPasswordCheck Is Nothing) OrElse (myInitialPasswordCheck.Length = 0) Then
                myInitialPasswordCheck = CWebDavServerSetting.ENABLE_OFF
            End If

            If myInitialPasswordCheck.Equals(CWebDavServerSetting.ENABLE_ON) Then
                Return True
            End If

            Return False
        End Get
        Set(ByVal value As Boolean)
            If value Then
                myInitialPasswordCheck = CWebDavServerSetting.ENABLE_ON
            Else
                myInitialPasswordCheck = CWebDavServerSetting.ENABLE_OFF
            End If
        End Set
    End Property
    'Protect Add End 20091026

    <XmlIgnore()> _
    Public Property ReinputPass() As String
        Get
            Return myReinputPass
        End Get
        Set(ByVal value As String)
            myReinputPass = value
        End Set
    End Property

#End Region

End Class
End Namespace
