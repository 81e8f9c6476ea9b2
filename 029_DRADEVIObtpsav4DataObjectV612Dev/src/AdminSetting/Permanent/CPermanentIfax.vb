' Holds the permanent Ifax settings and gives every member a non-Nothing default: strings start
' from literals or the public constants, and the MdnDsn, report and reception-ability groups are
' created with the instance. Copy and Equals cover all eight members, assigning or comparing
' strings and delegating nested objects to their own Copy and Equals. Two XmlIgnore Boolean
' properties map Enable and ContentTypeAddition to True/False with different encodings: Enable
' holds "True"/"False", while ContentTypeAddition holds "On"/"Off".
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    <Xml.Serialization.XmlType(TypeName:="Ifax")> _
 Public Class CPermanentIfax

        ''' <summary>
        ''' Enable is stored as Boolean text, not On/Off. IsEnable writes it with CStr, which gives
        ''' "True" or "False".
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

        ''' <summary>
        ''' Defaults to the us_ascii constant; the three CharSet_ constants below are the named
        ''' values provided for this member.
        ''' </summary>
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
        ''' FileSize is kept as text and starts at "0"; nothing here parses it.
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

        Private myContentTypeAddition As String = COMMON_OFF
        Public Property ContentTypeAddition() As String
            Get
                Return myContentTypeAddition
            End Get
            Set(ByVal value As String)
                myContentTypeAddition = value
            End Set
        End Property

        ''' <summary>
        ''' Public so callers can compare against or assign these exact strings. Equals and
        ''' IsContentTypeAddition compare them case-sensitively.
        ''' </summary>
        Public Const CharSet_us_ascii As String = "us_ascii"
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"
        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Every member is copied: the five strings are assigned directly, and MdnDsn, Report and
        ''' MachineReceptionAbility go through their own Copy calls.
        ''' </summary>
        Public Function Copy() As CPermanentIfax
            Dim retCopy As New CPermanentIfax
            With retCopy

                .Enable = Enable
                .CharSet = CharSet
                .MaxResolutionSetting = MaxResolutionSetting
                .MdnDsn = MdnDsn.Copy
                .FileSize = FileSize
                .Report = Report.Copy
                .MachineReceptionAbility = MachineReceptionAbility.Copy
                .ContentTypeAddition = ContentTypeAddition

            End With
            Return retCopy
        End Function
        ''' <summary>
        ''' Compares the same eight members as Copy and returns False at the first difference;
        ''' objInfo must not be Nothing. Enable is compared as text, so "True" and "true" differ
        ''' here even though IsEnable reads True for both.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
            With objInfo

                If Not Enable.Equals(.Enable) Then Return False
                If Not CharSet.Equals(.CharSet) Then Return False
                If Not MaxResolutionSetting.Equals(.MaxResolutionSetting) Then Return False
                If Not MdnDsn.Equals(.MdnDsn) Then Return False
                If Not FileSize.Equals(.FileSize) Then Return False
                If Not Report.Equals(.Report) Then Return False
                If Not MachineReceptionAbility.Equals(.MachineReceptionAbility) Then Return False
                If Not ContentTypeAddition.Equals(.ContentTypeAddition) Then Return False

            End With
            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool on a string accepts "True"/"False" in any letter case and numeric text
                ' ("0" gives False, "1" gives True); other text raises InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsContentTypeAddition() As Boolean
            Get
                ' Like IsFaxSendCircuitSetting in the fax settings, reading this stores "Off" into
                ' a Nothing or empty field, so later Copy and Equals calls see "Off".
                If myContentTypeAddition Is Nothing OrElse myContentTypeAddition.Length = 0 Then
                    myContentTypeAddition = COMMON_OFF
                End If
                If myContentTypeAddition.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myContentTypeAddition = COMMON_ON
                Else
                    myContentTypeAddition = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
