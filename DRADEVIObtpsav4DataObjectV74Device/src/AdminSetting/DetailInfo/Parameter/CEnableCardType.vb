' Records which card types are enabled, one On/Off string per type across twelve fields that all
' start empty. The string properties carry these values through XML serialization under the
' declared type namespace. Each XmlIgnore Enable property is a Boolean view over the same field
' and writes "On" or "Off". Copy and the typed Equals both walk all twelve fields, so a new card
' type has to be added to the fields, both property regions, Copy and Equals together.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' [AdminSetting]Information class for EnableCardType setting.
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CEnableCardType

#Region " Field Definition "

        ''' <summary>Field of "Felica".</summary>
        Private myFelica As String = ""
        ''' <summary>Field of "Mifare".</summary>
        Private myMifare As String = ""
        ''' <summary>Field of "Hid".</summary>
        Private myHid As String = ""
        ''' <summary>Field of "MifarePid".</summary>
        Private myMifarePid As String = ""
        ''' <summary>Field of "LegicPid".</summary>
        Private myLegicPid As String = ""

        ''' <summary>Field of "Ssfc".</summary>
        Private mySsfc As String = ""
        ''' <summary>Field of "FcfGeneral".</summary>
        Private myFcfGeneral As String = ""
        ''' <summary>Field of "FcfCampus".</summary>
        Private myFcfCampus As String = ""
        ''' <summary>Field of "HidiClass".</summary>
        Private myHidiClass As String = ""
        ''' <summary>Field of "FelicaPrivate".</summary>
        Private myFelicaPrivate As String = ""
        ''' <summary>Field of "Multiple".</summary>
        Private myMultiple As String = ""
        ''' <summary>Field of "Android".</summary>
        Private myAndroid As String = ""

        ''' <summary>
        ''' Constant value.
        ''' </summary>
        ''' <remarks></remarks>
        Private Const FUNC_COMMON_ON As String = "On"
        ''' <summary>
        ''' The Enable setters write exactly these two strings; every Enable getter except
        ''' EnableFelicaPrivate matches "On" case-sensitively.
        ''' </summary>
        Private Const FUNC_COMMON_OFF As String = "Off"

#End Region


#Region " Property Definition "
        ''' <summary>
        ''' Raw serialized value; any text is stored as given, including Nothing, and only the
        ''' matching Enable property interprets it.
        ''' </summary>
        Public Property Felica() As String
            Get
                Return myFelica
            End Get
            Set(ByVal value As String)
                myFelica = value
            End Set
        End Property

        ''' <summary>
        ''' Felica's pattern repeats for every card type below: a raw string here and a Boolean
        ''' Enable view further down.
        ''' </summary>
        Public Property Mifare() As String
            Get
                Return myMifare
            End Get
            Set(ByVal value As String)
                myMifare = value
            End Set
        End Property

        Public Property Hid() As String
            Get
                Return myHid
            End Get
            Set(ByVal value As String)
                myHid = value
            End Set
        End Property

        Public Property MifarePid() As String
            Get
                Return myMifarePid
            End Get
            Set(ByVal value As String)
                myMifarePid = value
            End Set
        End Property

        Public Property LegicPid() As String
            Get
                Return myLegicPid
            End Get
            Set(ByVal value As String)
                myLegicPid = value
            End Set
        End Property

        Public Property Ssfc() As String
            Get
                Return mySsfc
            End Get
            Set(ByVal Value As String)
                mySsfc = Value
            End Set
        End Property

        Public Property FcfGeneral() As String
            Get
                Return myFcfGeneral
            End Get
            Set(ByVal Value As String)
                myFcfGeneral = Value
            End Set
        End Property

        Public Property FcfCampus() As String
            Get
                Return myFcfCampus
            End Get
            Set(ByVal Value As String)
                myFcfCampus = Value
            End Set
        End Property

        ''' <summary>
        ''' The property is spelled HidIClass, while its field and Boolean view use HidiClass; by
        ''' default XmlSerializer names the element after the property.
        ''' </summary>
        Public Property HidIClass() As String
            Get
                Return myHidiClass
            End Get
            Set(ByVal Value As String)
                myHidiClass = Value
            End Set
        End Property

        ''' <summary>
        ''' Raw value; EnableFelicaPrivate may overwrite it with "Off" when it is Nothing or empty.
        ''' </summary>
        Public Property FelicaPrivate() As String
            Get
                Return myFelicaPrivate
            End Get
            Set(ByVal Value As String)
                myFelicaPrivate = Value
            End Set
        End Property

        ''' <summary>
        ''' Raw value read case-sensitively by EnableMultiple.
        ''' </summary>
        Public Property Multiple() As String
            Get
                Return myMultiple
            End Get
            Set(ByVal Value As String)
                myMultiple = Value
            End Set
        End Property

        Public Property Android() As String
            Get
                Return myAndroid
            End Get
            Set(ByVal Value As String)
                myAndroid = Value
            End Set
        End Property
#End Region


#Region " Function Definition "

        ''' <summary>
        ''' Constructor.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Create the deep copy of this instance.
        ''' </summary>
        ''' <returns>The copy of this instance.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEnableCardType

            ' Starts from a default instance whose twelve fields are empty; every one is then
            ' overwritten, so no default survives into the copy.
            Dim objNew As New CEnableCardType

            With objNew
                .Felica = Me.Felica
                .Mifare = Me.Mifare
                .Hid = Me.Hid
                .MifarePid = Me.MifarePid
                .LegicPid = Me.LegicPid
                .Ssfc = Me.Ssfc
                .FcfGeneral = Me.FcfGeneral
                .FcfCampus = Me.FcfCampus
                .HidIClass = Me.HidIClass
                .FelicaPrivate = Me.FelicaPrivate
                .Multiple = Me.Multiple
                ' Plain assignment suffices for each field because .NET strings are immutable, so
                ' the copy and this instance never share mutable state.
                .Android = Me.Android
            End With

            Return objNew
        End Function

        ''' <summary>
        ''' Determines whether the specified CEnableCardType is equal to this instance.
        ''' </summary>
        ''' <param name="objInfo">The object to compare.</param>
        ''' <returns>true if the specified object is equal to this instance; otherwise, false.</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CEnableCardType) As Boolean

            ' objInfo and every string on this instance must be non-Nothing, since Equals is
            ' called on them; each comparison is ordinal and case-sensitive, and the first
            ' mismatch returns False.
            With objInfo
                If Me.Felica.Equals(.Felica) = False Then Return False
                If Me.Mifare.Equals(.Mifare) = False Then Return False
                If Me.Hid.Equals(.Hid) = False Then Return False
                If Me.MifarePid.Equals(.MifarePid) = False Then Return False
                If Me.LegicPid.Equals(.LegicPid) = False Then Return False
                If Me.Ssfc.Equals(.Ssfc) = False Then Return False
                ' Example: FcfGeneral "" against "Off" is unequal, even though EnableFcfGeneral
                ' reads False for both.
                If Me.FcfGeneral.Equals(.FcfGeneral) = False Then Return False
                If Me.FcfCampus.Equals(.FcfCampus) = False Then Return False
                If Me.HidIClass.Equals(.HidIClass) = False Then Return False
                If Me.FelicaPrivate.Equals(.FelicaPrivate) = False Then Return False
                If Me.Multiple.Equals(.Multiple) = False Then Return False
                If Me.Android.Equals(.Android) = False Then Return False
            End With

            ' Reached only when all twelve strings matched exactly.
            Return True
        End Function
#End Region


#Region " Public Property for boolean "
        ''' <summary>
        ''' Equals is called on the field itself, so a Felica of Nothing, which the string setter
        ''' allows, throws here rather than reading False.
        ''' </summary>
        <XmlIgnore()> Public Property EnableFelica() As Boolean
            Get
                ' Example: "On" gives True; the initial "", "Off" and "ON" all give False.
                If myFelica.Equals(FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writing False stores "Off", not "", so the field holds an explicit value after
                ' any Boolean write.
                If value Then
                    myFelica = FUNC_COMMON_ON
                Else
                    myFelica = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> Public Property EnableMifare() As Boolean
            Get
                ' Same case-sensitive match as EnableFelica, applied to the Mifare field.
                If myMifare.Equals(FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myMifare = FUNC_COMMON_ON
                Else
                    myMifare = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> Public Property EnableHid() As Boolean
            Get
                ' Only the exact text "On" in the Hid field reads True.
                If myHid.Equals(FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myHid = FUNC_COMMON_ON
                Else
                    ' An Off write on Hid replaces whatever text was there, including values the
                    ' getter would not recognize.
                    myHid = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> Public Property EnableMifarePid() As Boolean
            Get
                ' Same mapping over the MifarePid field; "Off" and "" both read False.
                If myMifarePid.Equals(FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myMifarePid = FUNC_COMMON_ON
                Else
                    myMifarePid = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> Public Property EnableLegicPid() As Boolean
            Get
                ' LegicPid follows the same exact-"On" rule; any other stored text, such as
                ' "Enabled", reads False.
                If myLegicPid.Equals(FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myLegicPid = FUNC_COMMON_ON
                Else
                    myLegicPid = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> Public Property EnableSsfc() As Boolean
            Get
                ' As for the other fields, a Ssfc value of Nothing makes this getter throw.
                If mySsfc.Equals(FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    mySsfc = FUNC_COMMON_ON
                Else
                    mySsfc = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> Public Property EnableFcfGeneral() As Boolean
            Get
                If myFcfGeneral.Equals(FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    ' Setting True stores "On", which EnableFcfGeneral then reads back as True.
                    myFcfGeneral = FUNC_COMMON_ON
                Else
                    myFcfGeneral = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> Public Property EnableFcfCampus() As Boolean
            Get
                ' Exact match against "On" on FcfCampus; the initial empty value reads False.
                If myFcfCampus.Equals(FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myFcfCampus = FUNC_COMMON_ON
                Else
                    myFcfCampus = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> Public Property EnableHidiClass() As Boolean
            Get
                ' Reads myHidiClass, the field behind the HidIClass string property.
                If myHidiClass.Equals(FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myHidiClass = FUNC_COMMON_ON
                Else
                    myHidiClass = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> Public Property EnableFelicaPrivate() As Boolean
            Get
                ' Unlike the other getters, this one first replaces Nothing or empty with "Off".
                ' Merely reading it therefore changes the stored string, and with it what
                ' FelicaPrivate, Equals and serialization see afterwards; a fresh instance reads
                ' False and then holds "Off".
                If myFelicaPrivate Is Nothing OrElse myFelicaPrivate.Length = 0 Then myFelicaPrivate = FUNC_COMMON_OFF
                ' Both sides are upper-cased, so "on", "On" and "ON" all read True here, while
                ' EnableFelica would give False for "on".
                If myFelicaPrivate.ToUpper.Equals(FUNC_COMMON_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Same two-value setter as the other Enable properties.
                If Value Then
                    myFelicaPrivate = FUNC_COMMON_ON
                Else
                    myFelicaPrivate = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> Public Property EnableMultiple() As Boolean
            Get
                ' Back to the case-sensitive rule: a Multiple of "on" reads False.
                If myMultiple.Equals(FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myMultiple = FUNC_COMMON_ON
                Else
                    myMultiple = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> Public Property EnableAndroid() As Boolean
            Get
                ' Last of the twelve views; the Android field follows the same "On"-only rule as
                ' all the others apart from FelicaPrivate.
                If myAndroid.Equals(FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myAndroid = FUNC_COMMON_ON
                Else
                    myAndroid = FUNC_COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
