' Holds the permanent internet fax settings as four string values and three child setting objects,
' laid out for XmlSerializer. The strings take their defaults from field initializers and the
' public constants, and the XML carries them as text exactly as assigned. Copy assigns the strings
' directly and asks each child object for its own Copy. Equals compares the strings ordinally and
' delegates to the children, stopping at the first mismatch. IsEnable is a Boolean view over the
' same Enable text and is kept out of the XML.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> _
    Public Class CPermanentIfax

        ''' <summary>
        ''' These are the CharSet values the class names, but the setter does not restrict CharSet
        ''' to them; any string can be stored and is compared exactly as written.
        ''' </summary>
        Public Const CharSet_us_ascii As String = "us_ascii"
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"
        ''' <summary>
        ''' These are the named values for MaxResolutionSetting, but as with CharSet the property
        ''' accepts any string.
        ''' </summary>
        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"

        ''' <summary>
        ''' Enable holds a Boolean as text, and the default "False" reads as False through IsEnable.
        ''' Because Equals compares the text ordinally, values that differ only in case, such as
        ''' "False" and "false", count as different.
        ''' </summary>
        Private myEnable As String = "False"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Private myCharSet As String = CharSet_us_ascii

        Public Property CharSet() As String
            Get
                Return myCharSet
            End Get
            Set(ByVal value As String)
                myCharSet = value
            End Set
        End Property

        Private myMaxResolutionSetting As String = MaxResolutionSetting_SuperFine

        Public Property MaxResolutionSetting() As String
            Get
                Return myMaxResolutionSetting
            End Get
            Set(ByVal value As String)
                myMaxResolutionSetting = value
            End Set
        End Property

        Private myMdnDsn As New CMdnDsn
        Public Property MdnDsn() As CMdnDsn
            Get
                Return myMdnDsn
            End Get
            Set(ByVal value As CMdnDsn)
                myMdnDsn = value
            End Set
        End Property

        ''' <summary>
        ''' The file size is kept as text with the default "0"; nothing here parses it, so any
        ''' string is stored and compared as is.
        ''' </summary>
        Private myFileSize As String = "0"
        Public Property FileSize() As String
            Get
                Return myFileSize
            End Get
            Set(ByVal value As String)
                myFileSize = value
            End Set
        End Property

        Private myReport As New CIfaxPermanentReport
        Public Property Report() As CIfaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal value As CIfaxPermanentReport)
                myReport = value
            End Set
        End Property

        Private myMachineReceptionAbility As New CIfaxModeCapability
        Public Property MachineReceptionAbility() As CIfaxModeCapability
            Get
                Return myMachineReceptionAbility
            End Get
            Set(ByVal value As CIfaxModeCapability)
                myMachineReceptionAbility = value
            End Set
        End Property

        ' ==============================================================================
        ' To copy the object
        ' ==============================================================================
        Public Function Copy() As CPermanentIfax

            Dim objInfo As New CPermanentIfax

            With objInfo

                ' Strings are immutable, so assigning them shares nothing that could change; only
                ' the child objects need their own Copy.
                .Enable = Enable

                .CharSet = CharSet

                .MaxResolutionSetting = MaxResolutionSetting

                .MdnDsn = MdnDsn.Copy()

                .FileSize = FileSize

                .Report = Report.Copy()


                .MachineReceptionAbility = MachineReceptionAbility.Copy()

            End With

            Return objInfo
        End Function

        ' ==============================================================================
        ' To compare data
        ' ==============================================================================
        Public Function Equals(ByVal objInfo As CPermanentIfax) As Boolean

            With objInfo

                ' objInfo must not be Nothing, and neither may this instance's strings, because
                ' String.Equals is called on them. An Enable set to Nothing through the setter
                ' would raise a NullReferenceException here.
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

            End With

            ' True only when all four strings match exactly and all three children report equal.
            Return True

        End Function

        ''' <summary>
        ''' XmlIgnore keeps this property out of the XML, so Enable alone carries the flag in
        ''' serialized form.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses the stored text: "True" and "False" convert directly, while text
                ' that is neither a Boolean nor a number raises an InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean gives "True" or "False". Setting IsEnable to True therefore
                ' stores "True", which equals a copy of this object but not an Enable that was set
                ' to "true".
                myEnable = CStr(value)
            End Set
        End Property

    End Class

End Namespace
