' Holds the permanent Internet fax settings: four text values kept as strings exactly as they
' appear in XML, plus three child setting objects. Copy assigns the strings directly and takes
' each child's Copy. Equals compares the strings case-sensitively and the children through their
' own Equals, stopping at the first difference. IsEnable is a Boolean view over the same Enable
' text and is kept out of XML.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    <XmlType(TypeName:="Ifax")> _
    Public Class CPermanentIfax
        ''' <summary>
        ''' The allowed CharSet and MaxResolutionSetting values are listed as constants, but the
        ''' setters store any string unchecked, so a value outside these lists is kept and
        ''' serialized as given.
        ''' </summary>
        Public Const CharSet_us_ascii As String = "us_ascii"
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"
        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"

        ''' <summary>
        ''' Enable is kept as text and defaults to "False"; it is the serialized form, and IsEnable
        ''' reads and writes this same field.
        ''' </summary>
        Private myEnable As String = "False"
        Private myCharSet As String = CharSet_us_ascii
        Private myMaxResolutionSetting As String = MaxResolutionSetting_SuperFine
        Private myMdnDsn As New CMdnDsn
        ''' <summary>
        ''' FileSize is text that defaults to "0"; nothing in this class parses or range-checks it.
        ''' </summary>
        Private myFileSize As String = "0"
        Private myReport As New CIfaxPermanentReport
        Private myMachineReceptionAbility As New CIfaxModeCapability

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

        Public Property MaxResolutionSetting() As String
            Get
                Return myMaxResolutionSetting
            End Get
            Set(ByVal value As String)
                myMaxResolutionSetting = value
            End Set
        End Property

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
            Dim objInfo As New CPermanentIfax()
            With objInfo
                ' Strings are immutable, so sharing the same string between the two instances
                ' cannot let one of them change the other.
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

        Public Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive. An Enable of "false" against
                ' "False" therefore returns False here, even though IsEnable gives False for both.
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.CharSet.Equals(.CharSet) = False Then Return False
                If Me.MaxResolutionSetting.Equals(.MaxResolutionSetting) = False Then Return False
                If Me.MdnDsn.Equals(.MdnDsn) = False Then Return False
                If Me.FileSize.Equals(.FileSize) = False Then Return False
                If Me.Report.Equals(.Report) = False Then Return False
                If Me.MachineReceptionAbility.Equals(.MachineReceptionAbility) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' XmlIgnore leaves this Boolean view out of the XML, so only the Enable text is written.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses the stored text. "True" and "False" convert in any letter case,
                ' numeric text converts with nonzero meaning True, and any other text throws
                ' InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' Assigning a Boolean to the String field converts it to "True" or "False", so
                ' setting IsEnable and then reading Enable yields exactly that spelling.
                myEnable = value
            End Set
        End Property
    End Class
End Namespace
