' Holds the Internet fax part of a permanent admin setting, which the serializer writes under the
' type name "Ifax". The constructor gives every field a default: it creates the three nested
' parameter objects and sets the strings to "False", us_ascii, SuperFine, "0" and Off. Copy and
' Equals cover the same eight properties, handling nested objects through their own Copy and
' Equals. Two Boolean wrappers excluded from XML read and write the Enable and ContentTypeAddition
' text. Each uses its own convention: "True"/"False" for Enable and "On"/"Off" for content type
' addition.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Permanent nfax DataObjectV55.
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	[Administrator]	4/26/2005 10:13:31	Created
    ''' </history>

    <XmlType("Ifax")> _
    Public Class CPermanentIfax

#Region "Member"

        ''' <summary>
        ''' Stored in the form CStr gives a Boolean ("True" or "False"), not the On/Off text used by
        ''' myContentTypeAddition. IsEnable converts between the two forms.
        ''' </summary>
        Private myEnable As String

        ''' <summary>
        ''' Expected to hold one of the CharSet_ constants, though the setter accepts any string
        ''' unchanged.
        ''' </summary>
        Private myCharSet As String

        ''' <summary>
        ''' Expected to hold one of the MaxResolutionSetting_ constants. No check is made here, so
        ''' any text is stored and compared as is.
        ''' </summary>
        Private myMaxResolutionSetting As String

        Private myMdnDsn As Parameter.CMdnDsn

        ''' <summary>
        ''' File size held as text and never parsed in this class.
        ''' </summary>
        Private myFileSize As String

        Private myReport As Parameter.CIfaxPermanentReport

        Private myMachineReceptionAbility As Parameter.CIfaxModeCapability

        ''' <summary>
        ''' On/Off text read and written by IsContentTypeAddition.
        ''' </summary>
        Private myContentTypeAddition As String


#End Region

#Region "Constants"

        ''' <summary>CharSet_us_ascii</summary>
        ''' <remarks></remarks>
        Public Const CharSet_us_ascii As String = "us_ascii"
        ''' <summary>CharSet_iso_2022_jp</summary>
        ''' <remarks></remarks>
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
        ''' <summary>CharSet_iso_8859_1</summary>
        ''' <remarks></remarks>
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"


        ''' <summary>MaxResolutionSetting_SuperFine</summary>
        ''' <remarks></remarks>
        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
        ''' <summary>MaxResolutionSetting_UltraSuperFine</summary>
        ''' <remarks></remarks>
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"
        ''' <summary>On</summary>
        ''' <remarks></remarks>
        Public Const COMMON_ON As String = "On"
        ''' <summary>Off</summary>
        ''' <remarks></remarks>
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "Property"

        ''' <summary>
        ''' Gets or sets Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	[Administrator]	4/26/2005 10:13:31	Created
        ''' </history>
        Public Property Enable() As String
            Get
                ' Returns the stored text unchanged. IsEnable gives the Boolean reading of the
                ' same field.
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets CharSet
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	[Administrator]	4/26/2005 10:13:31	Created
        ''' </history>
        Public Property CharSet() As String
            Get
                Return myCharSet
            End Get
            Set(ByVal Value As String)
                myCharSet = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets MaxResolutionSetting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	[Administrator]	4/26/2005 10:13:31	Created
        ''' </history>
        Public Property MaxResolutionSetting() As String
            Get
                Return myMaxResolutionSetting
            End Get
            Set(ByVal Value As String)
                myMaxResolutionSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets MdnDsn
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	[Administrator]	4/26/2005 10:13:31	Created
        ''' </history>
        Public Property MdnDsn() As Parameter.CMdnDsn
            Get
                ' Returns the held nested object itself, so changes made through it alter this
                ' instance. Call Copy for a separate one.
                Return myMdnDsn
            End Get
            Set(ByVal Value As Parameter.CMdnDsn)
                ' Replaces the reference without copying. If Nothing is stored, Copy and Equals
                ' raise NullReferenceException when they reach MdnDsn; Report and
                ' MachineReceptionAbility behave the same way.
                myMdnDsn = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets FileSize
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	[Administrator]	4/26/2005 10:13:31	Created
        ''' </history>
        Public Property FileSize() As String
            Get
                Return myFileSize
            End Get
            Set(ByVal Value As String)
                myFileSize = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets Report
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	[Administrator]	4/26/2005 10:13:31	Created
        ''' </history>
        Public Property Report() As Parameter.CIfaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal Value As Parameter.CIfaxPermanentReport)
                myReport = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets MachineReceptionAbility
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	[Administrator]	4/26/2005 10:13:31	Created
        ''' </history>
        Public Property MachineReceptionAbility() As Parameter.CIfaxModeCapability
            Get
                Return myMachineReceptionAbility
            End Get
            Set(ByVal Value As Parameter.CIfaxModeCapability)
                myMachineReceptionAbility = Value
            End Set
        End Property

        ''' <summary>
        ''' ContentTypeAddition
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ContentTypeAddition() As String
            Get
                Return myContentTypeAddition
            End Get
            Set(ByVal Value As String)
                myContentTypeAddition = Value
            End Set
        End Property


#End Region

#Region "Method"

        ''' <summary>
        ''' New
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The default is the text "False", so IsEnable's CBool conversion succeeds on a fresh
            ' instance and returns False.
            Me.myEnable = "False"

            Me.myCharSet = CharSet_us_ascii

            Me.myMaxResolutionSetting = MaxResolutionSetting_SuperFine

            ' Nested objects are created here rather than left as Nothing, because Copy and Equals
            ' call methods on them.
            Me.myMdnDsn = New Parameter.CMdnDsn

            Me.myFileSize = "0"

            Me.myReport = New Parameter.CIfaxPermanentReport

            Me.myMachineReceptionAbility = New Parameter.CIfaxModeCapability

            Me.myContentTypeAddition = COMMON_OFF
        End Sub


        ''' <summary>
        ''' copy previous values to new area
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	[Administrator]	4/26/2005 10:13:31	Created
        ''' </history>
        Public Function Copy() As CPermanentIfax
            ' The new instance first receives the constructor defaults, and every one of them is
            ' overwritten below.
            Dim objInfo As New CPermanentIfax

            With objInfo
                .Enable = Me.Enable
                .CharSet = Me.CharSet
                .MaxResolutionSetting = Me.MaxResolutionSetting
                ' Nested parameters are duplicated through their own Copy. Strings are assigned
                ' directly because they are immutable.
                .MdnDsn = Me.MdnDsn.Copy
                .FileSize = Me.FileSize
                .Report = Me.Report.Copy
                .MachineReceptionAbility = Me.MachineReceptionAbility.Copy()
                .ContentTypeAddition = Me.ContentTypeAddition

            End With

            Return objInfo
        End Function


        ''' <summary>
        ''' compare all properties with the previous ones
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	[Administrator]	4/26/2005 10:13:31	Created
        ''' </history>
        Public Function Equals(ByVal objInfo As CPermanentIfax) As Boolean

            ' Returns False at the first differing property. Strings use String.Equals, which is
            ' ordinal and case-sensitive, so "False" and "false" differ here even though IsEnable
            ' reads both as False. objInfo must not be Nothing.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.CharSet.Equals(.CharSet) Then
                    Return False
                End If

                If Not Me.MaxResolutionSetting.Equals(.MaxResolutionSetting) Then
                    Return False
                End If

                If Not Me.MdnDsn.Equals(.MdnDsn) Then
                    Return False
                End If

                If Not Me.FileSize.Equals(.FileSize) Then
                    Return False
                End If

                If Not Me.Report.Equals(.Report) Then
                    Return False
                End If

                If Not Me.MachineReceptionAbility.Equals(.MachineReceptionAbility) Then
                    Return False
                End If

                If Not Me.ContentTypeAddition.Equals(.ContentTypeAddition) Then
                    Return False
                End If

            End With

            ' Reached only when all eight properties matched.
            Return True
        End Function


#End Region
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses "True" and "False" in any letter case, and also numeric text, so
                ' "1" reads as True and "0" as False. Text such as "On" is not accepted and raises
                ' InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean writes "True" or "False", which keeps the field in a form the
                ' getter reads back.
                Me.myEnable = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets whether content type addition is on
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsContentTypeAddition() As Boolean
            Get
                ' A null or empty field is rewritten to "Off" before the test. Reading the Boolean
                ' can therefore change what ContentTypeAddition returns afterwards.
                If String.IsNullOrEmpty(Me.myContentTypeAddition) Then
                    Me.myContentTypeAddition = COMMON_OFF
                End If
                ' Only the exact text "On" yields True. For example, "Off", "on" or "ON" all give
                ' False.
                If Me.myContentTypeAddition.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only the two canonical strings, so True stores "On" and reads back as
                ' True.
                If Value = True Then
                    Me.myContentTypeAddition = COMMON_ON
                Else
                    Me.myContentTypeAddition = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
