' Holds the permanent Internet fax settings: text fields for enablement, character set,
' resolution, file size and a content-type flag, plus three nested parameter objects. The
' constructor gives every member a value, and Copy and Equals depend on that. The two Boolean
' properties at the end are left out of XML and convert the stored text. IsEnable reads
' "True"/"False" text, while IsContentTypeAddition reads "On"/"Off" text.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' XmlSerializer uses Ifax as the XML type name for this class.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Ifax")> _
    Public Class CPermanentIfax
        ''' <summary>
        ''' This holds Boolean text such as "True" or "False", not "On" or "Off". IsEnable reads it
        ''' through CBool.
        ''' </summary>
        Private myEnable As String
        Private myCharSet As String
        Private myMaxResolutionSetting As String
        Private myMdnDsn As Parameter.CMdnDsn
        Private myFileSize As String
        Private myReport As Parameter.CIfaxPermanentReport
        Private myMachineReceptionAbility As Parameter.CIfaxModeCapability
        Private myContentTypeAddition As String
        ''' <summary>
        ''' These public constants are the expected values for CharSet and MaxResolutionSetting. The
        ''' properties themselves accept any text.
        ''' </summary>
        Public Const CharSet_us_ascii As String = "us_ascii"
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"
        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"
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

        Public Property MdnDsn() As Parameter.CMdnDsn
            Get
                Return myMdnDsn
            End Get
            Set(ByVal Value As Parameter.CMdnDsn)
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

        Public Property Report() As Parameter.CIfaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal Value As Parameter.CIfaxPermanentReport)
                myReport = Value
            End Set
        End Property

        Public Property MachineReceptionAbility() As Parameter.CIfaxModeCapability
            Get
                Return myMachineReceptionAbility
            End Get
            Set(ByVal Value As Parameter.CIfaxModeCapability)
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
        ''' Every member starts set, so Copy and Equals can call members without null checks.
        ''' CharSet starts as us_ascii and resolution as SuperFine.
        ''' </summary>
        Public Sub New()
            myEnable = "False"
            myCharSet = CharSet_us_ascii
            myMaxResolutionSetting = MaxResolutionSetting_SuperFine
            myMdnDsn = New Parameter.CMdnDsn
            ' The file size is kept as text and starts as "0". It is compared as text, so "0" and
            ' "00" count as different.
            myFileSize = "0"
            myReport = New Parameter.CIfaxPermanentReport
            myMachineReceptionAbility = New Parameter.CIfaxModeCapability
            myContentTypeAddition = COMMON_OFF
        End Sub

        ''' <summary>
        ''' Copies the three nested objects through their own Copy methods and assigns the five
        ''' strings directly. A nested property set to Nothing makes this throw.
        ''' </summary>
        Public Function Copy() As CPermanentIfax
            Dim objInfo As CPermanentIfax
            objInfo = New CPermanentIfax
            With objInfo
                .Enable = Me.Enable
                .CharSet = Me.CharSet
                .MaxResolutionSetting = Me.MaxResolutionSetting
                .MdnDsn = Me.MdnDsn.Copy()
                .FileSize = Me.FileSize
                .Report = Me.Report.Copy()
                .MachineReceptionAbility = Me.MachineReceptionAbility.Copy()
                .ContentTypeAddition = Me.ContentTypeAddition
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Uses ordinal, case-sensitive string comparison and returns False at the first mismatch.
        ''' This side's members must not be Nothing, and passing Nothing throws. It overloads rather
        ''' than overrides Object.Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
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
            Return True
        End Function

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses "True" or "False" without regard to case and also accepts numeric
                ' text, so "0" gives False and "1" gives True. Other text raises
                ' InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr writes "True" or "False", which round-trips through the getter.
                myEnable = CStr(Value)
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsContentTypeAddition() As Boolean
            Get
                ' As with the Fax flag, reading this normalizes Nothing or empty text to "Off" in
                ' the stored field. Only an exact "On" reads as True.
                If Me.myContentTypeAddition Is Nothing OrElse Me.myContentTypeAddition.Length = 0 Then
                    Me.myContentTypeAddition = COMMON_OFF
                End If
                If Me.myContentTypeAddition.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myContentTypeAddition = COMMON_ON
                Else
                    Me.myContentTypeAddition = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
