' Holds the persistent Internet fax settings as an XML-serializable record named "Ifax". Enable
' flag, character set, maximum resolution, file size and content-type flag are stored as strings,
' alongside MdnDsn, report and reception-capability objects from the Parameter namespace. Copy
' duplicates the objects through their own Copy and assigns the strings. Equals compares the
' objects through their own Equals and the strings case-sensitively. Two Boolean views marked
' XmlIgnore sit over the string fields. They use different text forms: Enable holds
' "True"/"False", while ContentTypeAddition holds "On"/"Off".
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
	<System.Xml.Serialization.XmlType(TypeName := "Ifax")> _
	Public Class CPermanentIfax
		''' <summary>
		''' Holds Boolean text that IsEnable reads through CBool; it is not compared with the On/Off
		''' constants.
		''' </summary>
		Private myEnable As String = "False"
		Private myCharSet As String = CharSet_us_ascii
		Private myMaxResolutionSetting As String = MaxResolutionSetting_SuperFine
		Private myMdnDsn As Parameter.CMdnDsn = New Parameter.CMdnDsn()
		''' <summary>
		''' The file size is kept as text; nothing here parses it or checks its range.
		''' </summary>
		Private myFileSize As String = "0"
        Private myReport As Parameter.CIfaxPermanentReport = New Parameter.CIfaxPermanentReport()
        Private myMachineReceptionAbility As Parameter.CIfaxModeCapability = New Parameter.CIfaxModeCapability()
		Private myContentTypeAddition As String = COMMON_OFF
        ''' <summary>
        ''' These constants are public so callers can assign CharSet and MaxResolutionSetting by
        ''' name. The setters themselves accept any string.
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

        Public Property MdnDsn() As Parameter.CMdnDsn
            Get
                Return myMdnDsn
            End Get
            Set(ByVal value As Parameter.CMdnDsn)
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

        Public Property Report() As Parameter.CIfaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal value As Parameter.CIfaxPermanentReport)
                myReport = value
            End Set
        End Property

        Public Property MachineReceptionAbility() As Parameter.CIfaxModeCapability
            Get
                Return myMachineReceptionAbility
            End Get
            Set(ByVal value As Parameter.CIfaxModeCapability)
                myMachineReceptionAbility = value
            End Set
        End Property

        Public Property ContentTypeAddition() As String
            Get
                Return myContentTypeAddition
            End Get
            Set(ByVal value As String)
                myContentTypeAddition = value
            End Set
        End Property

        Public Sub New()
        End Sub

        Public Function Copy() As CPermanentIfax
            Dim objCopy As CPermanentIfax = New CPermanentIfax()

            With objCopy
                .Enable = Enable
                .CharSet = CharSet
                .MaxResolutionSetting = MaxResolutionSetting
                .MdnDsn = MdnDsn.Copy()
                .FileSize = FileSize
                .Report = Report.Copy()
                .MachineReceptionAbility = MachineReceptionAbility.Copy()
                .ContentTypeAddition = ContentTypeAddition
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' objInfo and every member must be non-Nothing. Comparison is case-sensitive, so "True"
        ''' and "true" in Enable count as different even though IsEnable reads both as True.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
            With objInfo
                If Not (Enable.Equals(.Enable)) Then Return False
                If Not (CharSet.Equals(.CharSet)) Then Return False
                If Not (MaxResolutionSetting.Equals(.MaxResolutionSetting)) Then Return False
                If Not (MdnDsn.Equals(.MdnDsn)) Then Return False
                If Not (FileSize.Equals(.FileSize)) Then Return False
                If Not (Report.Equals(.Report)) Then Return False
                If Not (MachineReceptionAbility.Equals(.MachineReceptionAbility)) Then Return False
                If Not (ContentTypeAddition.Equals(.ContentTypeAddition)) Then Return False
            End With

            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts Boolean words in any letter case and numeric text: for example,
                ' "True" gives True and "0" gives False. Other text, such as "Off", raises
                ' InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean yields "True" or "False", so after this setter Enable is
                ' always in a form CBool reads back.
                myEnable = CStr(Value)
            End Set
        End Property

		<XmlIgnore()> _
		Public Property IsContentTypeAddition() As Boolean
			Get
                ' Like IsFaxSendCircuitSetting in the fax record, reading this property rewrites
                ' Nothing or empty text in the field to "Off".
                If (myContentTypeAddition Is Nothing OrElse myContentTypeAddition.Length = 0) Then
                    myContentTypeAddition = COMMON_OFF
                End If
                ' Only the exact text "On" returns True; "on" or "ON" return False.
                If myContentTypeAddition.Equals(COMMON_ON) Then
					Return True
				End If
                Return False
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
