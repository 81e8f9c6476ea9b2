' Holds the permanent internet fax settings as plain strings plus three child parameter objects,
' serialized under the XML type name Ifax. Copy and Equals cover the same eight properties:
' strings are copied by reference and compared by exact text, and children go through their own
' Copy and Equals. Two Boolean views, hidden from XML, translate the strings using different
' vocabularies. Enable holds True/False text parsed by CBool, while ContentTypeAddition holds
' On/Off text.
Imports PSLibrary
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter


Namespace AdminSetting.Permanent
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Ifax")> _
    Public Class CPermanentIfax

        ''' <summary>
        ''' Kept as the text True or False rather than a Boolean; IsEnable converts it with CBool,
        ''' so the string must stay convertible for that getter to succeed.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' Intended values for CharSet; the setter does not check against them, so any string is
        ''' stored, copied and compared as is.
        ''' </summary>
        Public Const CharSet_us_ascii As String = "us_ascii"
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"
        Private myCharSet As String = CharSet_us_ascii
        ''' <summary>
        ''' Values for MaxResolutionSetting, which defaults to SuperFine; as with CharSet, nothing
        ''' in this class restricts the property to these two.
        ''' </summary>
        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"
        Private myMaxResolutionSetting As String = MaxResolutionSetting_SuperFine
        Private myMdnDsn As CMdnDsn
        ''' <summary>
        ''' File size is kept as text with a default of 0; nothing in this class parses it as a
        ''' number.
        ''' </summary>
        Private myFileSize As String = "0"
        Private myReport As CIfaxPermanentReport
        Private myMachineReceptionAbility As CIfaxModeCapability


        '' ContentTypeAddition(On/Off)

        Private myContentTypeAddition As String = COMMON_OFF
        ''' <summary>
        ''' Public here, unlike in the fax settings class, so other code can compare
        ''' ContentTypeAddition against the same On/Off text.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property CharSet() As String
            Get
                Return myCharSet
            End Get
            Set(ByVal Value As String)
                myCharSet = Value
            End Set
        End Property
        Public Property MaxResolutionSetting() As String
            Get
                Return myMaxResolutionSetting
            End Get
            Set(ByVal Value As String)
                myMaxResolutionSetting = Value
            End Set
        End Property
        Public Property MdnDsn() As CMdnDsn
            Get
                Return myMdnDsn
            End Get
            Set(ByVal Value As CMdnDsn)
                myMdnDsn = Value
            End Set
        End Property
        Public Property FileSize() As String
            Get
                Return myFileSize
            End Get
            Set(ByVal Value As String)
                myFileSize = Value
            End Set
        End Property
        Public Property Report() As CIfaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal Value As CIfaxPermanentReport)
                myReport = Value
            End Set
        End Property
        Public Property MachineReceptionAbility() As CIfaxModeCapability
            Get
                Return myMachineReceptionAbility
            End Get
            Set(ByVal Value As CIfaxModeCapability)
                myMachineReceptionAbility = Value
            End Set
        End Property

        Public Property ContentTypeAddition() As String
            Get
                Return myContentTypeAddition
            End Get
            Set(ByVal Value As String)
                myContentTypeAddition = Value
            End Set
        End Property

        ''' <summary>
        ''' Only the three object-valued fields need allocating; initializers supply the string
        ''' defaults, so a new instance is disabled, us_ascii, SuperFine, size 0 and content-type
        ''' addition Off.
        ''' </summary>
        Public Sub New()
            myMdnDsn = New CMdnDsn()
            myReport = New CIfaxPermanentReport()
            myMachineReceptionAbility = New CIfaxModeCapability()
        End Sub

        Public Function Copy() As CPermanentIfax
            Dim objInfo As New CPermanentIfax()
            With objInfo
                .Enable = Me.Enable
                .CharSet = Me.CharSet
                .MaxResolutionSetting = Me.MaxResolutionSetting
                .MdnDsn = Me.MdnDsn.Copy()
                .FileSize = Me.FileSize
                .Report = Me.Report.Copy()
                .MachineReceptionAbility = _
                    Me.MachineReceptionAbility.Copy()
                .ContentTypeAddition = Me.ContentTypeAddition
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Stops at the first differing property. Text is compared exactly, so Enable values True
        ''' and true differ here although CBool reads both as True. objInfo and Me's children must
        ''' be non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not CharSet.Equals(.CharSet) Then
                    Return False
                End If
                If Not MaxResolutionSetting.Equals(.MaxResolutionSetting) Then
                    Return False
                End If
                If Not MdnDsn.Equals(.MdnDsn) Then
                    Return False
                End If
                If Not FileSize.Equals(.FileSize) Then
                    Return False
                End If
                If Not Report.Equals(.Report) Then
                    Return False
                End If
                If Not MachineReceptionAbility.Equals(.MachineReceptionAbility) Then
                    Return False
                End If
                If Not ContentTypeAddition.Equals(.ContentTypeAddition) Then
                    Return False
                End If
            End With
            Return True
        End Function

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
            Public Property IsEnable() As Boolean
            Get
                ' CBool accepts True or False text in any letter case, as well as numeric text
                ' such as 1 or 0, and throws InvalidCastException for other text, including an
                ' empty string.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean yields True or False, so a write here keeps text that CBool
                ' can read back; for example, IsEnable = True makes Enable return True.
                myEnable = CStr(Value)
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsContentTypeAddition() As Boolean
            Get
                ' As in the fax settings, reading normalises Nothing or empty to Off in the field,
                ' so this getter can change state and alter a later Equals result.
                If myContentTypeAddition Is Nothing OrElse myContentTypeAddition.Length = 0 Then
                    myContentTypeAddition = COMMON_OFF
                End If
                If myContentTypeAddition.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal Value As Boolean)
                If Value Then
                    myContentTypeAddition = COMMON_ON
                Else
                    myContentTypeAddition = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
