' Holds a device's permanent Internet fax settings: four values kept as strings and three child
' setting objects, with Copy and Equals over all of them. Copy shares the strings, which is
' harmless because .NET strings are immutable, and clones the children through their own Copy.
' Enable stores the on/off state as text for XML, and the XmlIgnore property IsEnable converts
' that text to and from Boolean.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    <System.Xml.Serialization.XmlType(TypeName:="Ifax")> _
    Public Class CPermanentIfax
        ''' <summary>
        ''' Defaults are disabled, us_ascii, SuperFine and FileSize "0", a number held as text.
        ''' Every string starts non-Nothing, so Equals can call .Equals on them for a new instance.
        ''' </summary>
        Public Sub New()
            Me.Enable = "False"
            Me.CharSet = CharSet_us_ascii
            Me.MaxResolutionSetting = MaxResolutionSetting_SuperFine
            Me.MdnDsn = New CMdnDsn
            Me.FileSize = "0"
            Me.Report = New CIfaxPermanentReport
            Me.MachineReceptionAbility = New CIfaxModeCapability
        End Sub

        ''' <summary>
        ''' myEnable is the single store for both Enable, which is serialized, and IsEnable, which
        ''' is not.
        ''' </summary>
        Private myEnable As String
        Private myCharSet As String
        Private myMaxResolutionSetting As String
        Private myMdnDsn As CMdnDsn
        Private myFileSize As String
        Private myReport As CIfaxPermanentReport
        Private myMachineReceptionAbility As CIfaxModeCapability

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property CharSet() As String
            Get
                Return myCharSet
            End Get
            Set(ByVal value As String)
                myCharSet = value
            End Set
        End Property
        ''' <summary>
        ''' Named values for CharSet, and the constructor uses CharSet_us_ascii. The setter accepts
        ''' any string.
        ''' </summary>
        Public Const CharSet_us_ascii As String = "us_ascii"
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"

        Public Property MaxResolutionSetting() As String
            Get
                Return myMaxResolutionSetting
            End Get
            Set(ByVal value As String)
                myMaxResolutionSetting = value
            End Set
        End Property
        ''' <summary>
        ''' Named values for MaxResolutionSetting, and SuperFine is the constructor default. Nothing
        ''' restricts the property to these two values.
        ''' </summary>
        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"

        Public Property MdnDsn() As CMdnDsn
            Get
                Return myMdnDsn
            End Get
            Set(ByVal value As CMdnDsn)
                myMdnDsn = value
            End Set
        End Property

        Public Property FileSize() As String
            Get
                Return myFileSize
            End Get
            Set(ByVal value As String)
                myFileSize = value
            End Set
        End Property

        Public Property Report() As CIfaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal value As CIfaxPermanentReport)
                myReport = value
            End Set
        End Property

        Public Property MachineReceptionAbility() As CIfaxModeCapability
            Get
                Return myMachineReceptionAbility
            End Get
            Set(ByVal value As CIfaxModeCapability)
                myMachineReceptionAbility = value
            End Set
        End Property

        Public Function Copy() As CPermanentIfax
            Dim objInfo As New CPermanentIfax
            With objInfo
                .Enable = Me.Enable
                .CharSet = Me.CharSet
                .MaxResolutionSetting = Me.MaxResolutionSetting
                .MdnDsn = Me.MdnDsn.Copy()
                .FileSize = Me.FileSize
                .Report = Me.Report.Copy()
                .MachineReceptionAbility = Me.MachineReceptionAbility.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Strings are compared with String.Equals, which is ordinal and case-sensitive, so "false"
        ''' does not equal "False" even though IsEnable reads both as False. Returns False at the
        ''' first mismatch. Passing Nothing throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.CharSet.Equals(.CharSet) Then Return False
                If Not Me.MaxResolutionSetting.Equals(.MaxResolutionSetting) Then Return False
                If Not Me.MdnDsn.Equals(.MdnDsn) Then Return False
                If Not Me.FileSize.Equals(.FileSize) Then Return False
                If Not Me.Report.Equals(.Report) Then Return False
                If Not Me.MachineReceptionAbility.Equals(.MachineReceptionAbility) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Excluded from XML so the state is serialized only once, through Enable. The getter uses
        ''' VB's string-to-Boolean conversion: "False" in any letter case gives False, and text that
        ''' is neither Boolean nor numeric throws InvalidCastException. The setter writes back
        ''' "True" or "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CType(value, String)
            End Set
        End Property
    End Class
End Namespace
