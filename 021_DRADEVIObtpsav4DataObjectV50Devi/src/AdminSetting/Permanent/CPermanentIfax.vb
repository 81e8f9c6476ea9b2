' Holds the persistent Internet fax settings, which XmlSerializer writes as type Ifax. Most
' members are strings, with public constants naming the expected values. The three object parts
' are created up front and deep-copied by Copy, while the strings are assigned directly. Equals
' compares every member in declaration order, and two XmlIgnore Boolean properties convert Enable
' and ContentTypeAddition between text and Boolean.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    <XmlType(TypeName:="Ifax")> _
    Public Class CPermanentIfax

        ''' <summary>
        ''' Holds the text form of a Boolean. IsEnable converts it with CBool and writes it back
        ''' with CStr.
        ''' </summary>
        Private myEnable As String = "False"
        Private myCharSet As String = CharSet_us_ascii
        Private myMaxResolutionSetting As String = MaxResolutionSetting_SuperFine
        Private myMdnDsn As CMdnDsn = New CMdnDsn
        ''' <summary>
        ''' The file size is kept as text and starts at 0; nothing in this class parses or
        ''' range-checks it.
        ''' </summary>
        Private myFileSize As String = "0"
        Private myReport As CIfaxPermanentReport = New CIfaxPermanentReport
        Private myMachineReceptionAbility As CIfaxModeCapability = New CIfaxModeCapability
        Private myContentTypeAddition As String = CPermanentIfax.COMMON_OFF

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' The setters do not check values against these constants, so any string passed to CharSet
        ''' or MaxResolutionSetting is stored and serialized as is.
        ''' </summary>
        Public Const CharSet_us_ascii As String = "us_ascii"
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"
        Public Property CharSet() As String
            Get
                Return Me.myCharSet
            End Get
            Set(ByVal Value As String)
                Me.myCharSet = Value
            End Set
        End Property

        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"
        Public Property MaxResolutionSetting() As String
            Get
                Return Me.myMaxResolutionSetting
            End Get
            Set(ByVal Value As String)
                Me.myMaxResolutionSetting = Value
            End Set
        End Property

        Public Property MdnDsn() As CMdnDsn
            Get
                Return Me.myMdnDsn
            End Get
            Set(ByVal Value As CMdnDsn)
                Me.myMdnDsn = Value
            End Set
        End Property

        Public Property FileSize() As String
            Get
                Return Me.myFileSize
            End Get
            Set(ByVal Value As String)
                Me.myFileSize = Value
            End Set
        End Property

        Public Property Report() As CIfaxPermanentReport
            Get
                Return Me.myReport
            End Get
            Set(ByVal Value As CIfaxPermanentReport)
                Me.myReport = Value
            End Set
        End Property

        Public Property MachineReceptionAbility() As CIfaxModeCapability
            Get
                Return Me.myMachineReceptionAbility
            End Get
            Set(ByVal Value As CIfaxModeCapability)
                Me.myMachineReceptionAbility = Value
            End Set
        End Property

        Public Property ContentTypeAddition() As String
            Get
                Return Me.myContentTypeAddition
            End Get
            Set(ByVal Value As String)
                Me.myContentTypeAddition = Value
            End Set
        End Property

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Function Copy() As CPermanentIfax
            Dim destination As New CPermanentIfax
            With destination
                .Enable = Me.Enable
                .CharSet = Me.CharSet
                .MaxResolutionSetting = Me.MaxResolutionSetting
                .MdnDsn = Me.MdnDsn.Copy
                .FileSize = Me.FileSize
                .Report = Me.Report.Copy
                .MachineReceptionAbility = Me.MachineReceptionAbility.Copy
                .ContentTypeAddition = Me.ContentTypeAddition
            End With
            Copy = destination
        End Function

        ''' <summary>
        ''' Strings are compared with instance Equals, which is ordinal and case-sensitive. Example:
        ''' Enable values True and true make this return False, even though IsEnable reads True for
        ''' both. objInfo and this object's string members must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.CharSet.Equals(.CharSet) Then Return False
                If Not Me.MaxResolutionSetting.Equals(.MaxResolutionSetting) Then Return False
                If Not Me.MdnDsn.Equals(.MdnDsn) Then Return False
                If Not Me.FileSize.Equals(.FileSize) Then Return False
                If Not Me.Report.Equals(.Report) Then Return False
                If Not Me.MachineReceptionAbility.Equals(.MachineReceptionAbility) Then Return False
                If Not Me.ContentTypeAddition.Equals(.ContentTypeAddition) Then Return False
            End With
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts True or False in any letter case and numeric strings such as 0 or
                ' 1. It throws InvalidCastException for other text, such as On.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean gives True or False, so after any set the field holds one of
                ' those two strings exactly.
                Me.myEnable = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsContentTypeAddition() As Boolean
            Get
                ' Unlike the flags in CPermanentFax, this getter writes Off into the field when it
                ' is Nothing or empty. Merely reading the property therefore changes what Equals
                ' and serialization see afterward.
                If Me.myContentTypeAddition Is Nothing OrElse Me.myContentTypeAddition.Length = 0 Then
                    Me.myContentTypeAddition = CPermanentIfax.COMMON_OFF
                End If
                If Me.myContentTypeAddition.Equals(CPermanentIfax.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myContentTypeAddition = CPermanentIfax.COMMON_ON
                Else
                    Me.myContentTypeAddition = CPermanentIfax.COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
