' Holds a device's permanent Internet fax settings for XML serialization. It combines text fields
' with defaults, three nested objects, and public constants naming character set and resolution
' values. Copy and Equals walk the same eight members in the same order, calling the nested
' objects' own Copy and Equals. Two text fields have Boolean views that are left out of the XML,
' and they use different encodings: Enable holds True or False text, while ContentTypeAddition
' holds On or Off.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' XmlSerializer uses the type name Ifax for this class.
    ''' </summary>
    <XmlType(TypeName:="Ifax")> _
    Public Class CPermanentIfax
#Region " Private Variables "
        ''' <summary>
        ''' Stored as Boolean text, not On/Off, because IsEnable converts it with CType. Text such
        ''' as On would not convert.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' The defaults come from the constants below, but the fields are plain strings, so any
        ''' other text can be set and is serialized as is.
        ''' </summary>
        Private myCharSet As String = CharSet_us_ascii
        Private myMaxResolutionSetting As String = MaxResolutionSetting_SuperFine
        Private myMdnDsn As New CMdnDsn
        ''' <summary>
        ''' A number held as text, starting at 0; nothing in this class parses or checks it.
        ''' </summary>
        Private myFileSize As String = "0"
        Private myReport As New CIfaxPermanentReport
        Private myMachineReceptionAbility As New CIfaxModeCapability
        Private myContentTypeAddition As String = COMMON_OFF
#End Region

#Region "Const"
        ''' <summary>
        ''' Values a caller can assign to CharSet and MaxResolutionSetting; nothing here limits
        ''' those fields to them.
        ''' </summary>
        Public Const CharSet_us_ascii As String = "us_ascii"
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"
        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region " Properties "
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

#End Region

#Region "Methods"

        'Clone method
        Public Function Copy() As CPermanentIfax
            ' Text members are assigned directly since .NET strings are immutable, while nested
            ' members take the result of their own Copy.
            Dim myCopy As New CPermanentIfax
            With myCopy
                .Enable = Me.Enable
                .CharSet = Me.CharSet
                .MaxResolutionSetting = Me.MaxResolutionSetting
                .MdnDsn = Me.MdnDsn.Copy
                .FileSize = Me.FileSize
                .Report = Me.Report.Copy
                .MachineReceptionAbility = Me.MachineReceptionAbility.Copy
                .ContentTypeAddition = Me.ContentTypeAddition
            End With
            Return myCopy
        End Function

        'Equals method
        Public Overloads Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
            ' Stops at the first differing member. objInfo must not be Nothing, and this
            ' instance's text fields must be non-null. Text compares case-sensitively, so True and
            ' true differ here even though IsEnable reads both as True.
            With objInfo
                'Enable comparison
                If Not Me.Enable.Equals(.Enable) Then Return False
                'CharSet comparison
                If Not Me.CharSet.Equals(.CharSet) Then Return False
                'MaxResolutionSetting comparison
                If Not Me.MaxResolutionSetting.Equals(.MaxResolutionSetting) Then Return False
                'MdnDsn comparison
                If Not Me.MdnDsn.Equals(.MdnDsn) Then Return False
                'FileSize comparison
                If Not Me.FileSize.Equals(.FileSize) Then Return False
                'Report comparison
                If Not Me.Report.Equals(.Report) Then Return False
                'MachineReceptionAbility comparison
                If Not Me.MachineReceptionAbility.Equals(.MachineReceptionAbility) Then Return False
                'ContentTypeAddition comparison
                If Not Me.ContentTypeAddition.Equals(.ContentTypeAddition) Then Return False

            End With
            Return True
        End Function
#End Region

#Region "Properties for Boolean"
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' VB's string-to-Boolean conversion accepts True or False in any letter case, and
                ' numeric text where 0 means False and other numbers True. Other text, such as On
                ' or an empty string, throws InvalidCastException.
                Return CType(Me.myEnable, Boolean)
            End Get

            Set(ByVal Value As Boolean)
                ' Writes True or False, which the getter converts back, so a value set here
                ' round-trips.
                Me.myEnable = CType(Value, String)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsContentTypeAddition() As Boolean
            Get
                ' Reading turns Nothing or empty text into Off in the field itself, so a read
                ' alone can change what is serialized and compared.
                If myContentTypeAddition Is Nothing OrElse myContentTypeAddition.Length = 0 Then myContentTypeAddition = COMMON_OFF
                ' Case-sensitive: only the exact text On gives True.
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
#End Region
    End Class
End Namespace
