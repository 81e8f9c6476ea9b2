' Holds six application-option flags of a device as text, defaulting five of them to "On" and
' FileTypeNoLicence to "Off". The string properties carry the values through XML serialization
' under the XmlType namespace. The matching Is* Boolean properties, marked XmlIgnore, read and
' write the same fields: a getter treats any casing of "On" as True and Nothing, empty or other
' text as False, and a setter writes back exactly "On" or "Off". Copy duplicates the six strings,
' and Equals compares them with case-sensitive string equality.
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo
    ''' <summary>AppOption</summary>
    <XmlType(Namespace:="DataObjectV62.Device.AdminSetting.DetailInfo")> _
    Public Class CAppOption
        ''' <summary>Bizhub RA</summary>
        Private myBizhubRA As String
        ''' <summary>Bizhub RA</summary>
        Public Property BizhubRA() As String
            Get
                Return myBizhubRA
            End Get
            Set(ByVal Value As String)
                ' The setter stores any text unchanged and only IsSupportBizhubRA interprets it,
                ' so a value such as "yes" is kept as it is but reads as False there.
                myBizhubRA = Value
            End Set
        End Property
        ''' <summary>Search Ldap</summary>
        Private mySearchLdap As String
        ''' <summary>Search Ldap</summary>
        Public Property SearchLdap() As String
            Get
                Return Me.mySearchLdap
            End Get
            Set(ByVal Value As String)
                mySearchLdap = Value
            End Set
        End Property
        ''' <summary>Ubiquitous client</summary>
        Private myUbiquitousClient As String
        ''' <summary>Ubiquitous client</summary>
        Public Property UbiquitousClient() As String
            Get
                Return myUbiquitousClient
            End Get
            Set(ByVal Value As String)
                myUbiquitousClient = Value
            End Set
        End Property
        ''' <summary>Ubiquitous storage</summary>
        Private myUbiquitousStorage As String
        ''' <summary>Ubiquitous storage</summary>
        Public Property UbiquitousStorage() As String
            Get
                Return myUbiquitousStorage
            End Get
            Set(ByVal Value As String)
                myUbiquitousStorage = Value
            End Set
        End Property
        ''' <summary>FileTypeNoLicence(Available Common Include Server Function)</summary>
        Private myFileTypeNoLicence As String
        ''' <summary>FileTypeNoLicence(Available Common Include Server Function)</summary>
        Public Property FileTypeNoLicence() As String
            Get
                Return myFileTypeNoLicence
            End Get
            Set(ByVal Value As String)
                myFileTypeNoLicence = Value
            End Set
        End Property
        ''' <summary>UserControlCnt</summary>
        Private myUserControlCnt As String
        ''' <summary>UserControlCnt</summary>
        Public Property UserControlCnt() As String
            Get
                Return myUserControlCnt
            End Get
            Set(ByVal Value As String)
                myUserControlCnt = Value
            End Set
        End Property

        ''' <summary>
        '''   Constructor
        ''' </summary>
        Public Sub New()

            ' XmlSerializer creates instances through this parameterless constructor before
            ' applying the XML, so an option absent from the XML keeps the default set here.
            BizhubRA = FUNC_STAUS_ON
            SearchLdap = FUNC_STAUS_ON
            ' FileTypeNoLicence is the only option that starts Off, so on a new instance
            ' IsFileTypeNoLicence is False while the other five Is* properties are True.
            FileTypeNoLicence = FUNC_STAUS_OFF
            UbiquitousClient = FUNC_STAUS_ON
            UbiquitousStorage = FUNC_STAUS_ON
            UserControlCnt = FUNC_STAUS_ON
        End Sub

        ''' <summary>
        '''  Object copy and return new object
        ''' </summary>
        ''' <returns name="objInfo">Copy object</returns>
        Public Function Copy() As CAppOption
            ' The constructor's defaults are all overwritten below, so the copy carries this
            ' instance's strings exactly, Nothing and odd casing included.
            Dim objInfo As New CAppOption()
            With objInfo
                ' Some lines assign the fields and some assign the properties; because the setters
                ' only store the value, both routes give the same result.
                .myBizhubRA = BizhubRA
                .mySearchLdap = Me.mySearchLdap
                .myFileTypeNoLicence = Me.myFileTypeNoLicence
                .mySearchLdap = Me.mySearchLdap
                .UbiquitousClient = Me.UbiquitousClient
                .UbiquitousStorage = Me.UbiquitousStorage
                .UserControlCnt = Me.UserControlCnt
            End With

            Return objInfo
        End Function

        ''' <summary>
        '''   Equals
        ''' </summary>
        ''' <param name="objInfo">Compare object</param>
        ''' <returns>
        ''' <para>True:equals</para>
        ''' <para>False:not equals</para>
        ''' </returns>
        Public Overloads Function Equals(ByVal objInfo As CAppOption) As Boolean
            ' The method is declared Overloads rather than Overrides, so it is used only when the
            ' argument is typed as CAppOption. objInfo must hold an object because its members are
            ' read at once.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "on" here and "On" in objInfo
                ' compare unequal, although IsSupportBizhubRA reads both as True. A Nothing in
                ' objInfo compares unequal, while a Nothing on this side throws
                ' NullReferenceException.
                If Not BizhubRA.Equals(.BizhubRA) Then
                    Return False
                End If
                If Not SearchLdap.Equals(.SearchLdap) Then
                    Return False
                End If
                If Not FileTypeNoLicence.Equals(.FileTypeNoLicence) Then
                    Return False
                End If
                If Not UbiquitousClient.Equals(.UbiquitousClient) Then
                    Return False
                End If
                If Not UbiquitousStorage.Equals(.UbiquitousStorage) Then
                    Return False
                End If
                If Not UserControlCnt.Equals(.UserControlCnt) Then
                    Return False
                End If
            End With
            ' Reached only when all six strings match exactly.
            Return True
        End Function

        ''' <summary>FUNC Status ON</summary>
        Private Const FUNC_STAUS_ON As String = "On"

        ''' <summary>FUNC Status OFF</summary>
        Private Const FUNC_STAUS_OFF As String = "Off"

        ''' <summary>
        '''   IsSupportBizhubRA
        ''' </summary>
        ''' <value>
        '''   <para>True:Support</para>
        '''   <para>False:not Support</para>
        ''' </value>
        <XmlIgnore()> _
        Public Property IsSupportBizhubRA() As Boolean
            Get
                'String is empty or null.
                If ((myBizhubRA Is Nothing) OrElse (myBizhubRA.Length = 0)) Then
                    ' Nothing and the empty string both read as unsupported; this test also keeps
                    ' the ToUpper call below from running on Nothing.
                    Return False
                End If

                'Judgment Status
                If (myBizhubRA.ToUpper.Equals(FUNC_STAUS_ON.ToUpper)) Then
                    ' Both sides are upper-cased before comparing, so "On", "ON" and "on" give
                    ' True, while "Off", " On" or any other text gives False.
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                ' The setter writes the canonical text, so after IsSupportBizhubRA = False the
                ' BizhubRA property returns "Off", and that string is what gets serialized.
                If (value) Then
                    myBizhubRA = FUNC_STAUS_ON
                Else
                    myBizhubRA = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        '''   IsSupportSearchLdap
        ''' </summary>
        ''' <value>
        '''   <para>True:Support</para>
        '''   <para>False:not Support</para>
        ''' </value>
        <XmlIgnore()> _
        Public Property IsSupportSearchLdap() As Boolean
            Get
                'String is empty or null.
                If ((mySearchLdap Is Nothing) OrElse (mySearchLdap.Length = 0)) Then
                    ' Same rule as IsSupportBizhubRA, applied to the SearchLdap text.
                    Return False
                End If

                'Judgment Status
                If (mySearchLdap.ToUpper.Equals(FUNC_STAUS_ON.ToUpper)) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writing True here and then reading SearchLdap gives exactly "On", whatever
                ' casing the field held before.
                If (value) Then
                    mySearchLdap = FUNC_STAUS_ON
                Else
                    mySearchLdap = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        '''   IsFileTypeNoLicence
        ''' </summary>
        ''' <value>
        '''   <para>True:Support</para>
        '''   <para>False:not Support</para>
        ''' </value>
        <XmlIgnore()> _
        Public Property IsFileTypeNoLicence() As Boolean
            Get
                'String is empty or null.
                If ((myFileTypeNoLicence Is Nothing) OrElse (myFileTypeNoLicence.Length = 0)) Then
                    ' Because the constructor stores "Off", a new instance passes this test,
                    ' reaches the comparison below and returns False there.
                    Return False
                End If

                'Judgment Status
                If (myFileTypeNoLicence.ToUpper.Equals(FUNC_STAUS_ON.ToUpper)) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writing False stores "Off", the same text the constructor uses, so Equals then
                ' matches a newly built instance on this option.
                If (value) Then
                    myFileTypeNoLicence = FUNC_STAUS_ON
                Else
                    myFileTypeNoLicence = FUNC_STAUS_OFF
                End If
            End Set
        End Property
        ''' <summary>
        '''   IsSupportUbiquitousClient
        ''' </summary>
        ''' <value>
        '''   <para>True:Support</para>
        '''   <para>False:not Support</para>
        ''' </value>
        <XmlIgnore()> _
        Public Property IsSupportUbiquitousClient() As Boolean
            Get
                'String is empty or null.
                If ((myUbiquitousClient Is Nothing) OrElse (myUbiquitousClient.Length = 0)) Then
                    ' An option set to Nothing or an empty string through the UbiquitousClient
                    ' setter reads as False here, just like "Off".
                    Return False
                End If

                'Judgment Status
                If (myUbiquitousClient.ToUpper.Equals(FUNC_STAUS_ON.ToUpper)) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                If (value) Then
                    myUbiquitousClient = FUNC_STAUS_ON
                Else
                    myUbiquitousClient = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        '''   IsSupportUbiquitousStorage
        ''' </summary>
        ''' <value>
        '''   <para>True:Support</para>
        '''   <para>False:not Support</para>
        ''' </value>
        <XmlIgnore()> _
        Public Property IsSupportUbiquitousStorage() As Boolean
            Get
                'String is empty or null.
                If ((myUbiquitousStorage Is Nothing) OrElse (myUbiquitousStorage.Length = 0)) Then
                    Return False
                End If

                'Judgment Status
                If (myUbiquitousStorage.ToUpper.Equals(FUNC_STAUS_ON.ToUpper)) Then
                    ' Worked case: a stored "oN" upper-cases to "ON", matches, and returns True.
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                If (value) Then
                    myUbiquitousStorage = FUNC_STAUS_ON
                Else
                    myUbiquitousStorage = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        '''   IsUserControlCnt
        ''' </summary>
        ''' <value>
        '''   <para>True:Support</para>
        '''   <para>False:not Support</para>
        ''' </value>
        <XmlIgnore()> _
        Public Property IsUserControlCnt() As Boolean
            Get
                'String is empty or null.
                If ((myUserControlCnt Is Nothing) OrElse (myUserControlCnt.Length = 0)) Then
                    Return False
                End If

                'Judgment Status
                If (myUserControlCnt.ToUpper.Equals(FUNC_STAUS_ON.ToUpper)) Then
                    ' This is the same case-insensitive test as the other Is* getters; Equals, not
                    ' this getter, is what tells "on" and "On" apart.
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                If (value) Then
                    ' As with every Is* setter, only "On" or "Off" is ever stored from here, never
                    ' Nothing or empty.
                    myUserControlCnt = FUNC_STAUS_ON
                Else
                    myUserControlCnt = FUNC_STAUS_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
