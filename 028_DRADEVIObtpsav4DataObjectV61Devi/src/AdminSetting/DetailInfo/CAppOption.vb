' Stores six on/off feature flags as strings that XmlSerializer can write and read, and pairs each
' string with a Boolean view that is excluded from XML. The constructor sets five flags to "On"
' and one to "Off". The Boolean getters read Nothing or empty as False and match "On" without
' regard to case, while the setters write only the exact text "On" or "Off". Copy duplicates the
' six strings, and Equals compares them with case-sensitive string equality, so the two
' comparisons can disagree on mixed-case values.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' The XmlType attribute puts this type in the given XML namespace when serialized, and it is
    ''' serialized with its public read-write String properties. The Boolean properties carry
    ''' XmlIgnore, so they are left out.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV61.Device.AdminSetting.DetailInfo")> Public Class CAppOption

        ''' <summary>
        ''' Each field holds the raw text of one flag. Any string can arrive here through the
        ''' setters or through deserialization, and not only "On" or "Off".
        ''' </summary>
        Private myBizhubRA As String
        Private mySearchLdap As String
        Private myFileTypeNoLicence As String
        Private myUbiquitousClient As String
        Private myUbiquitousStorage As String
        Private myUserControlCnt As String

        ''' <summary>
        ''' These are the only values the Boolean setters write. The getters compare against the
        ''' upper-cased "On", so stored text such as "on" or "ON" also counts as on.
        ''' </summary>
        Private Const FUNC_STAUS_ON As String = "On"
        Private Const FUNC_STAUS_OFF As String = "Off"

        Public Property BizhubRA() As String
            Get
                Return myBizhubRA
            End Get
            Set(ByVal Value As String)
                myBizhubRA = Value
            End Set
        End Property

        Public Property SearchLdap() As String
            Get
                Return mySearchLdap
            End Get
            Set(ByVal Value As String)
                mySearchLdap = Value
            End Set
        End Property

        Public Property UbiquitousClient() As String
            Get
                Return myUbiquitousClient
            End Get
            Set(ByVal Value As String)
                myUbiquitousClient = Value
            End Set
        End Property

        Public Property UbiquitousStorage() As String
            Get
                Return myUbiquitousStorage
            End Get
            Set(ByVal Value As String)
                myUbiquitousStorage = Value
            End Set
        End Property

        Public Property FileTypeNoLicence() As String
            Get
                Return myFileTypeNoLicence
            End Get
            Set(ByVal Value As String)
                myFileTypeNoLicence = Value
            End Set
        End Property

        Public Property UserControlCnt() As String
            Get
                Return myUserControlCnt
            End Get
            Set(ByVal Value As String)
                myUserControlCnt = Value
            End Set
        End Property

#Region "Constructor"
        ''' <summary>
        ''' Every flag starts as "On" except FileTypeNoLicence, which starts as "Off". So on a new
        ''' object every Boolean view reads True except IsFileTypeNoLicence.
        ''' </summary>
        Public Sub New()
            BizhubRA = FUNC_STAUS_ON
            SearchLdap = FUNC_STAUS_ON
            FileTypeNoLicence = FUNC_STAUS_OFF
            UbiquitousClient = FUNC_STAUS_ON
            UbiquitousStorage = FUNC_STAUS_ON
            UserControlCnt = FUNC_STAUS_ON
        End Sub
#End Region

#Region "Methods"
        Public Function Copy() As CAppOption
            Dim retObj As CAppOption = New CAppOption
            With retObj
                ' Writes the private fields of the new object directly, which is allowed because
                ' retObj is of the same class. Strings cannot be changed in place, so the copy
                ' shares no changeable state with the source.
                .myBizhubRA = Me.myBizhubRA
                .mySearchLdap = Me.mySearchLdap
                .myFileTypeNoLicence = Me.myFileTypeNoLicence
                .mySearchLdap = Me.mySearchLdap
                .UbiquitousClient = Me.UbiquitousClient
                .UbiquitousStorage = Me.UbiquitousStorage
                .UserControlCnt = Me.UserControlCnt
            End With
            Copy = retObj
            retObj = Nothing
        End Function
        ''' <summary>
        ''' Uses String.Equals, which is ordinal and case-sensitive. Example: "ON" against "On"
        ''' returns False here, even though both make IsSupportBizhubRA True. A Nothing value in Me
        ''' throws, while a Nothing value in objInfo makes that check return False. objInfo itself
        ''' must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAppOption) As Boolean
            With objInfo
                If Me.BizhubRA.Equals(.BizhubRA) = False Then
                    Return False
                End If
                If Me.SearchLdap.Equals(.SearchLdap) = False Then
                    Return False
                End If
                If Me.FileTypeNoLicence.Equals(.FileTypeNoLicence) = False Then
                    Return False
                End If
                If Me.UbiquitousClient.Equals(.UbiquitousClient) = False Then
                    Return False
                End If
                If Me.UbiquitousStorage.Equals(.UbiquitousStorage) = False Then
                    Return False
                End If
                If Me.UserControlCnt.Equals(.UserControlCnt) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

#Region "Properties"

        ''' <summary>
        ''' Reads Nothing or empty as False, and otherwise compares upper-cased text. Example: "on"
        ''' becomes "ON", which equals "ON", so the result is True, while "Off" or "Yes" gives
        ''' False. Setting the property stores only "On" or "Off", so a value set here survives a
        ''' round trip through XML unchanged.
        ''' </summary>
        <XmlIgnore()> Public Property IsSupportBizhubRA() As Boolean
            Get
                If myBizhubRA Is Nothing OrElse myBizhubRA.Length = 0 Then
                    Return False
                End If
                If myBizhubRA.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myBizhubRA = FUNC_STAUS_ON
                Else
                    myBizhubRA = FUNC_STAUS_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same read and write rules as IsSupportBizhubRA, applied to the SearchLdap string.
        ''' </summary>
        <XmlIgnore()> Public Property IsSupportSearchLdap() As Boolean
            Get
                If mySearchLdap Is Nothing OrElse mySearchLdap.Length = 0 Then
                    Return False
                End If
                If mySearchLdap.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    mySearchLdap = FUNC_STAUS_ON
                Else
                    mySearchLdap = FUNC_STAUS_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same rules as the other views: True only when the stored text is "On" in any case.
        ''' Because the constructor stores "Off", this is the one view that reads False on a new
        ''' object.
        ''' </summary>
        <XmlIgnore()> Public Property IsFileTypeNoLicence() As Boolean
            Get
                If myFileTypeNoLicence Is Nothing OrElse myFileTypeNoLicence.Length = 0 Then
                    Return False
                End If
                If myFileTypeNoLicence.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myFileTypeNoLicence = FUNC_STAUS_ON
                Else
                    myFileTypeNoLicence = FUNC_STAUS_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same rules as the other views, applied to the UbiquitousClient string.
        ''' </summary>
        <XmlIgnore()> Public Property IsSupportUbiquitousClient() As Boolean
            Get
                If myUbiquitousClient Is Nothing OrElse myUbiquitousClient.Length = 0 Then
                    Return False
                End If
                If myUbiquitousClient.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myUbiquitousClient = FUNC_STAUS_ON
                Else
                    myUbiquitousClient = FUNC_STAUS_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same rules as the other views, applied to the UbiquitousStorage string.
        ''' </summary>
        <XmlIgnore()> Public Property IsSupportUbiquitousStorage() As Boolean
            Get
                If myUbiquitousStorage Is Nothing OrElse myUbiquitousStorage.Length = 0 Then
                    Return False
                End If
                If myUbiquitousStorage.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myUbiquitousStorage = FUNC_STAUS_ON
                Else
                    myUbiquitousStorage = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same rules as the other views, applied to the UserControlCnt string. Writing False
        ''' stores "Off", and Nothing can only come back through the string property or through
        ''' deserialization.
        ''' </summary>
        <XmlIgnore()> Public Property IsUserControlCnt() As Boolean
            Get
                If myUserControlCnt Is Nothing OrElse myUserControlCnt.Length = 0 Then
                    Return False
                End If
                If myUserControlCnt.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myUserControlCnt = FUNC_STAUS_ON
                Else
                    myUserControlCnt = FUNC_STAUS_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
