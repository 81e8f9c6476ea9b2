' Holds six application option flags as status strings and gives each flag a Boolean view for
' code. XmlSerializer writes and reads the string properties under the namespace in the XmlType
' attribute. The Boolean Is* properties carry XmlIgnore; they are read from and written back to
' the same fields, so both views always reflect one stored value. The constructor sets the
' defaults, Copy clones the strings, and Equals compares them exactly, whereas the Boolean getters
' ignore case.
Namespace AdminSetting.DetailInfo

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.AdminSetting.DetailInfo")> _
    Public Class CAppOption

#Region "Fields"
        ''' <summary>
        ''' The setters accept any text, empty or Nothing included, and so can XML input. The
        ''' Boolean views treat everything except a case-insensitive "On" as off.
        ''' </summary>
        Private myBizhubRA As String
        Private mySearchLdap As String
        Private myFileTypeNoLicence As String
        Private myUbiquitousClient As String
        Private myUbiquitousStorage As String
        Private myUserControlCnt As String
#End Region

#Region "Displayed licence key"

        ''' <summary>
        ''' These are the only two values the code itself writes, through the constructor and the
        ''' Boolean setters. The Boolean getters compare against FUNC_STAUS_ON in upper case.
        ''' </summary>
        Private Const FUNC_STAUS_ON As String = "On"
        Private Const FUNC_STAUS_OFF As String = "Off"

#End Region


#Region "Properties"
        Public Property BizhubRA() As String
            Get
                Return Me.myBizhubRA
            End Get
            Set(ByVal value As String)
                Me.myBizhubRA = value
            End Set
        End Property

        Public Property SearchLdap() As String
            Get
                Return Me.mySearchLdap
            End Get
            Set(ByVal value As String)
                Me.mySearchLdap = value
            End Set
        End Property

        Public Property UbiquitousClient() As String
            Get
                Return Me.myUbiquitousClient
            End Get
            Set(ByVal value As String)
                Me.myUbiquitousClient = value
            End Set
        End Property

        Public Property UbiquitousStorage() As String
            Get
                Return Me.myUbiquitousStorage
            End Get
            Set(ByVal value As String)
                Me.myUbiquitousStorage = value
            End Set
        End Property

        Public Property FileTypeNoLicence() As String
            Get
                Return Me.myFileTypeNoLicence

            End Get
            Set(ByVal value As String)
                Me.myFileTypeNoLicence = value
            End Set
        End Property

        Public Property UserControlCnt() As String
            Get
                Return Me.myUserControlCnt
            End Get
            Set(ByVal value As String)
                Me.myUserControlCnt = value
            End Set
        End Property


        ''' <summary>
        ''' Sets five options to "On" and FileTypeNoLicence to "Off", so a new object reports
        ''' IsSupportBizhubRA as True and IsFileTypeNoLicence as False. XmlSerializer creates
        ''' objects through this parameterless constructor, so an option whose element is absent
        ''' from the XML keeps this default.
        ''' </summary>
        Public Sub New()
            Me.BizhubRA = FUNC_STAUS_ON
            Me.SearchLdap = FUNC_STAUS_ON
            Me.FileTypeNoLicence = FUNC_STAUS_OFF
            Me.UbiquitousClient = FUNC_STAUS_ON
            Me.UbiquitousStorage = FUNC_STAUS_ON
            Me.UserControlCnt = FUNC_STAUS_ON
        End Sub

        ''' <summary>
        ''' The constructor first sets the defaults, and each status is then overwritten with this
        ''' object's value. A Nothing or empty status is therefore copied as it is rather than
        ''' turned back into a default. Writing a field directly or through its property has the
        ''' same effect, since the setters only store the value. Strings are immutable, so sharing
        ''' them does not tie the two objects together.
        ''' </summary>
        Public Function Copy() As CAppOption

            Dim newObj As New CAppOption

            With newObj
                .myBizhubRA = Me.myBizhubRA
                .mySearchLdap = Me.mySearchLdap
                .myFileTypeNoLicence = Me.myFileTypeNoLicence
                .mySearchLdap = Me.mySearchLdap
                .UbiquitousClient = Me.UbiquitousClient
                .UbiquitousStorage = Me.UbiquitousStorage
                .UserControlCnt = Me.UserControlCnt
            End With

            Return newObj

        End Function

        ''' <summary>
        ''' Uses String.Equals, which is ordinal and case-sensitive, so "On" and "ON" differ here
        ''' even though both give True from the Boolean getters. objInfo and each status of this
        ''' object must not be Nothing, while a Nothing status on objInfo's side simply yields
        ''' False. Shadows hides the inherited Equals overloads only when the call is made through a
        ''' CAppOption reference.
        ''' </summary>
        Public Shadows Function Equals(ByVal objInfo As CAppOption) As Boolean
            With objInfo
                If Not Me.BizhubRA.Equals(.BizhubRA) Then Return False
                If Not Me.SearchLdap.Equals(.SearchLdap) Then Return False
                If Not Me.FileTypeNoLicence.Equals(.FileTypeNoLicence) Then Return False
                If Not Me.UbiquitousClient.Equals(.UbiquitousClient) Then Return False
                If Not Me.UbiquitousStorage.Equals(.UbiquitousStorage) Then Return False
                If Not Me.UserControlCnt.Equals(.UserControlCnt) Then Return False
            End With

            Return True

        End Function

#End Region

#Region "XML property"

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportBizhubRA() As Boolean

            Get
                ' Nothing and the empty string both read as False. Any other text is True only if
                ' its upper-case form equals "ON": "on" and "On" give True, while "Off", "Yes" and
                ' "1" give False.
                If Me.myBizhubRA Is Nothing OrElse Me.myBizhubRA.Length = 0 Then
                    Return False
                Else
                    If Me.myBizhubRA.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                        Return True
                    Else

                        Return False
                    End If
                End If

            End Get
            Set(ByVal value As Boolean)
                ' Writes back only the two values "On" and "Off", so after any set, Equals and the
                ' serialized XML see exactly one of them.
                If value Then
                    Me.myBizhubRA = FUNC_STAUS_ON
                Else
                    Me.myBizhubRA = FUNC_STAUS_OFF

                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportSearchLdap() As Boolean

            Get
                If Me.mySearchLdap Is Nothing OrElse Me.mySearchLdap.Length = 0 Then
                    Return False
                Else
                    If Me.mySearchLdap.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                        Return True
                    Else
                        Return False
                    End If
                End If

            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.mySearchLdap = FUNC_STAUS_ON
                Else
                    mySearchLdap = FUNC_STAUS_OFF
                End If
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFileTypeNoLicence() As Boolean

            Get
                ' Same rule as above. This is the only option whose default is "Off", so a new
                ' object reads False here until the option is set.
                If Me.myFileTypeNoLicence Is Nothing OrElse Me.myFileTypeNoLicence.Length = 0 Then
                    Return False
                Else
                    If Me.myFileTypeNoLicence.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                        Return True
                    Else
                        Return False
                    End If
                End If

            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myFileTypeNoLicence = FUNC_STAUS_ON
                Else
                    myFileTypeNoLicence = FUNC_STAUS_OFF

                End If
            End Set
        End Property

#Region "For Ubiquitous"


        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportUbiquitousClient() As Boolean

            Get
                If Me.myUbiquitousClient Is Nothing OrElse Me.myUbiquitousClient.Length = 0 Then
                    Return False
                Else
                    If Me.myUbiquitousClient.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                        Return True
                    Else
                        Return False
                    End If
                End If

            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myUbiquitousClient = FUNC_STAUS_ON
                Else
                    Me.myUbiquitousClient = FUNC_STAUS_OFF

                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportUbiquitousStorage() As Boolean

            Get
                If Me.myUbiquitousStorage Is Nothing OrElse Me.myUbiquitousStorage.Length = 0 Then
                    Return False
                Else
                    If Me.myUbiquitousStorage.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                        Return True
                    Else
                        Return False
                    End If
                End If

            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myUbiquitousStorage = FUNC_STAUS_ON
                Else
                    Me.myUbiquitousStorage = FUNC_STAUS_OFF

                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsUserControlCnt() As Boolean

            Get
                ' Same rule: a status read from XML as an empty string or any text other than "On"
                ' in some case reports False.
                If Me.myUserControlCnt Is Nothing OrElse Me.myUserControlCnt.Length = 0 Then
                    Return False
                Else
                    If Me.myUserControlCnt.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                        Return True
                    Else
                        Return False
                    End If
                End If

            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myUserControlCnt = FUNC_STAUS_ON
                Else
                    Me.myUserControlCnt = FUNC_STAUS_OFF

                End If
            End Set
        End Property

#End Region

#End Region
    End Class

End Namespace
