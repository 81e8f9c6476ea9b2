' Holds the permanent internet fax settings, and XmlSerializer reads and writes it as the XML type
' "Ifax". Most values are stored as strings: an enable flag in "True"/"False" form, a character
' set, a resolution, a file size, and a content-type switch in "On"/"Off" form, next to three
' nested objects. Copy duplicates the nested objects through their own Copy and assigns the
' strings directly, and Equals compares the same eight members in the same order. IsEnable and
' IsContentTypeAddition are non-serialized Boolean views over the two flag strings, and they use
' different text conventions.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' XmlSerializer uses "Ifax" as the XML type name for this class.
    ''' </summary>
    <XmlTypeAttribute(TypeName:="Ifax")> _
    Public Class CPermanentIfax

#Region "Fields"
        ''' <summary>
        ''' Stored in the "True"/"False" form that IsEnable parses with CBool, not in the "On"/"Off"
        ''' form used by myContentTypeAddition.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' Defaults to the us_ascii constant; the setter accepts any string, so the constants below
        ''' list the values the code names but do not limit what can be stored.
        ''' </summary>
        Private myCharSet As String = CharSet_us_ascii
        Private myMaxResolutionSetting As String = MaxResolutionSetting_SuperFine
        Private myMdnDsn As New CMdnDsn()
        ''' <summary>
        ''' The size is kept as text, so Equals compares it character by character; for example, "0"
        ''' and "00" are treated as different.
        ''' </summary>
        Private myFileSize As String = "0"
        Private myReport As New CIfaxPermanentReport
        Private myMachineReceptionAbility As New CIfaxModeCapability
        ''' <summary>
        ''' Starts as "Off"; IsContentTypeAddition reads and writes this field.
        ''' </summary>
        Private myContentTypeAddition As String = COMMON_OFF
        Public Const CharSet_us_ascii As String = "us_ascii"
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"
        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"
        ''' <summary>
        ''' These are public, unlike the private pair in CPermanentFax, so callers can test
        ''' ContentTypeAddition against them.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "Properties"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(value As String)
                myEnable = value
            End Set
        End Property

        Public Property CharSet() As String
            Get
                Return myCharSet
            End Get
            Set(value As String)
                myCharSet = value
            End Set
        End Property

        Public Property MaxResolutionSetting() As String
            Get
                Return myMaxResolutionSetting
            End Get
            Set(value As String)
                myMaxResolutionSetting = value
            End Set
        End Property

        Public Property MdnDsn() As CMdnDsn
            Get
                Return myMdnDsn
            End Get
            Set(value As CMdnDsn)
                myMdnDsn = value
            End Set
        End Property

        Public Property FileSize() As String
            Get
                Return myFileSize
            End Get
            Set(value As String)
                myFileSize = value
            End Set
        End Property

        Public Property Report() As CIfaxPermanentReport
            Get
                Return myReport
            End Get
            Set(value As CIfaxPermanentReport)
                myReport = value
            End Set
        End Property

        Public Property MachineReceptionAbility() As CIfaxModeCapability
            Get
                Return myMachineReceptionAbility
            End Get
            Set(value As CIfaxModeCapability)
                myMachineReceptionAbility = value
            End Set
        End Property

        Public Property ContentTypeAddition() As String
            Get
                Return myContentTypeAddition
            End Get
            Set(value As String)
                myContentTypeAddition = value
            End Set
        End Property
#End Region 'Properties

        ''' <summary>
        ''' Copy property values of instance
        ''' </summary>
        Public Function Copy() As CPermanentIfax
            ' The new instance starts with its own defaults, and each of them is overwritten
            ' below.
            Dim result As New CPermanentIfax

            With result
                .Enable = Me.Enable
                .CharSet = Me.CharSet
                .MaxResolutionSetting = Me.MaxResolutionSetting
                ' Each nested object is copied through its own Copy; the strings around it are
                ' immutable and are shared by reference.
                .MdnDsn = Me.MdnDsn.Copy()
                .FileSize = Me.FileSize
                .Report = Me.Report.Copy()
                .MachineReceptionAbility = Me.MachineReceptionAbility.Copy()
                .ContentTypeAddition = Me.ContentTypeAddition
            End With

            Return result
        End Function

        ''' <summary>
        ''' compare value of two instances
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
            ' objInfo and every string on this side must be non-Nothing, or a
            ' NullReferenceException is raised. The checks stop at the first member that differs.
            With objInfo
                ' Enable
                If Not (Me.Enable.Equals(.Enable)) Then
                    Return False
                End If

                ' CharSet
                If Not (Me.CharSet.Equals(.CharSet)) Then
                    Return False
                End If

                ' MaxResolutionSetting
                If Not (Me.MaxResolutionSetting.Equals(.MaxResolutionSetting)) Then
                    Return False
                End If

                ' MdnDsn
                If Not (Me.MdnDsn.Equals(.MdnDsn)) Then
                    Return False
                End If

                ' FileSize
                If Not (Me.FileSize.Equals(.FileSize)) Then
                    Return False
                End If

                ' Report
                If Not (Me.Report.Equals(.Report)) Then
                    Return False
                End If

                ' MachineReceptionAbility
                If Not (Me.MachineReceptionAbility.Equals(.MachineReceptionAbility)) Then
                    Return False
                End If

                ' ContentTypeAddition
                If Not (Me.ContentTypeAddition.Equals(.ContentTypeAddition)) Then
                    Return False
                End If
            End With

            Return True
        End Function

        <XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool on a string accepts "True" or "False" in any letter case, and also accepts
                ' numeric text, where "0" gives False and other numbers give True. Text that is
                ' neither, such as "On", raises InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(value As Boolean)
                ' CStr(True) gives "True" and CStr(False) gives "False", so a value written here
                ' parses back to the same Boolean in the getter.
                Me.myEnable = CStr(value)
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property IsContentTypeAddition() As Boolean
            Get
                ' Reading has a side effect: a Nothing or empty field is rewritten to "Off" first,
                ' so the getter returns False and the stored value changes.
                If Me.myContentTypeAddition Is Nothing OrElse Me.myContentTypeAddition.Length = 0 Then
                    Me.myContentTypeAddition = COMMON_OFF
                End If

                ' Only the exact text "On" returns True, because the comparison is ordinal and
                ' case-sensitive.
                If (Me.myContentTypeAddition.Equals(COMMON_ON)) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                ' The setter always stores one of the two public constants.
                If (value) Then
                    Me.myContentTypeAddition = COMMON_ON
                Else
                    Me.myContentTypeAddition = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
