' Holds the permanent Internet fax admin settings as an XML-serializable object. It combines
' string options with named constant values, a file size held as text, and three child objects
' from the Parameter namespace. The on/off flag is stored once as text in Enable and shown a
' second time as a Boolean through IsEnable, which XML serialization skips. Copy and Equals cover
' the seven serialized properties in the same order.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    <XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent")> _
    Public Class CPermanentIfax
        ''' <summary>
        ''' The flag is stored as text so the XML holds "True" or "False"; the default "False" is
        ''' read by CBool in IsEnable as False.
        ''' </summary>
        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so the flag is written only once,
        ''' through Enable.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses the stored text: "True" and "False" convert, numeric text such as
                ' "0" converts to False, and an empty or other string throws InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr(True) gives "True", so setting IsEnable leaves Enable in the same form as
                ' its default.
                myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' The default names a constant declared below; VB constants are compile-time values, so
        ''' their order does not matter. The setter accepts any string, not only the three CharSet_
        ''' constants.
        ''' </summary>
        Private myCharSet As String = CharSet_us_ascii
        Public Const CharSet_us_ascii As String = "us_ascii"
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"
        Public Property CharSet() As String
            Get
                Return (myCharSet)
            End Get
            Set(ByVal Value As String)
                myCharSet = Value
            End Set
        End Property

        ''' <summary>
        ''' Like CharSet, the setter accepts any string, not only the two MaxResolutionSetting_
        ''' constants.
        ''' </summary>
        Private myMaxResolutionSetting As String = MaxResolutionSetting_SuperFine
        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"
        Public Property MaxResolutionSetting() As String
            Get
                Return (myMaxResolutionSetting)
            End Get
            Set(ByVal Value As String)
                myMaxResolutionSetting = Value
            End Set
        End Property

        Private myMdnDsn As New Parameter.CMdnDsn

        Public Property MdnDsn() As Parameter.CMdnDsn
            Get
                Return (myMdnDsn)
            End Get
            Set(ByVal Value As Parameter.CMdnDsn)
                myMdnDsn = Value
            End Set
        End Property

        ''' <summary>
        ''' The size is kept as a string, so Equals compares text: "0" and "00" count as different.
        ''' </summary>
        Private myFileSize As String = "0"
        Public Property FileSize() As String
            Get
                Return (myFileSize)
            End Get
            Set(ByVal Value As String)
                myFileSize = Value
            End Set
        End Property

        Private myReport As New Parameter.CIfaxPermanentReport()
        Public Property Report() As Parameter.CIfaxPermanentReport
            Get
                Return (myReport)
            End Get
            Set(ByVal Value As Parameter.CIfaxPermanentReport)
                myReport = Value
            End Set
        End Property

        Private myMachineReceptionAbility As New Parameter.CIfaxModeCapability()

        Public Property MachineReceptionAbility() As Parameter.CIfaxModeCapability
            Get
                Return (myMachineReceptionAbility)
            End Get
            Set(ByVal Value As Parameter.CIfaxModeCapability)
                myMachineReceptionAbility = Value
            End Set
        End Property

        ''' <summary>
        ''' Strings are assigned directly and the three child objects are copied through their own
        ''' Copy.
        ''' </summary>
        Public Function Copy() As CPermanentIfax

            Dim objInfo As New CPermanentIfax()
            With objInfo
                .Enable = Enable
                .CharSet = CharSet
                .MaxResolutionSetting = MaxResolutionSetting
                .MdnDsn = MdnDsn.Copy()
                .FileSize = FileSize
                .Report = Report.Copy()
                .MachineReceptionAbility = MachineReceptionAbility.Copy()
            End With
            Copy = objInfo

        End Function

        Public Overloads Function Equals(ByVal objInfo As CPermanentIfax) As Boolean

            With objInfo
                ' Enable is compared as its stored text rather than through IsEnable.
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

            ' All seven serialized properties matched; IsEnable needs no check because it is
            ' derived from Enable.
            Return True
        End Function
    End Class
End Namespace
