' Holds the internet fax settings as one XML-serializable object: plain text fields for the enable
' flag, character set, maximum resolution and file size, plus three nested setting objects. Copy
' assigns the strings directly, which is harmless because .NET strings are immutable, and copies
' each nested object through its own Copy. Equals compares the fields in declaration order,
' comparing the strings exactly, and stops at the first difference. IsEnable is a Boolean view
' over the Enable text and is kept out of XML, so the flag is serialized only once.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
	''' <summary>
	''' 非転送属性：ファクス設定
	''' </summary>
	''' <remarks></remarks>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent")> _
	Public Class CPermanentIfax

#Region "Constants"
        ''' <summary>
        ''' These constants list the string forms used for CharSet and MaxResolutionSetting. The
        ''' properties are plain strings, so any other text can still be stored, and Equals compares
        ''' it literally.
        ''' </summary>
        Public Const CharSet_us_ascii As String = "us_ascii"
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"
        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"
#End Region 'Constants

#Region "Declarations"
        ''' <summary>
        ''' The flag is stored as text, so it serializes as a word; IsEnable converts it to and from
        ''' Boolean.
        ''' </summary>
        Private myEnable As String = "False"
        Private myCharSet As String = CharSet_us_ascii
        Private myMaxResolutionSetting As String = MaxResolutionSetting_SuperFine
        Private myMdnDsn As New CMdnDsn
        ''' <summary>
        ''' Kept as text rather than a number, so Equals compares characters: "0" and "00" count as
        ''' different values.
        ''' </summary>
        Private myFileSize As String = "0"
        Private myReport As New CIfaxPermanentReport
		''' <summary>
		''' Like the other object fields it starts as a new instance so Copy and Equals can call
		''' into it directly.
		''' </summary>
		Private myMachineReceptionAbility As New CIfaxModeCapability
#End Region 'Declarations

#Region "Properties"
        ''' <summary>
        ''' "Enable/Disable"
        ''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

        ''' <summary>
        ''' "CharSet"
        ''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property CharSet() As String
			Get
				Return myCharSet
			End Get
			Set(ByVal Value As String)
				myCharSet = Value
			End Set
		End Property

        ''' <summary>
        ''' "MaxResolutionSetting"
        ''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property MaxResolutionSetting() As String
			Get
				Return myMaxResolutionSetting
			End Get
			Set(ByVal Value As String)
				myMaxResolutionSetting = Value
			End Set
		End Property

        ''' <summary>
        ''' MDN／DSN
        ''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property MdnDsn() As CMdnDsn
			Get
				Return myMdnDsn
			End Get
			Set(ByVal Value As CMdnDsn)
				myMdnDsn = Value
			End Set
		End Property

        ''' <summary>
        ''' 送信可能最大データサイズ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property FileSize() As String
			Get
				Return myFileSize
			End Get
			Set(ByVal Value As String)
				myFileSize = Value
			End Set
		End Property

        ''' <summary>
        ''' レポート（IFAX)
        ''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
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
#End Region 'Properties

#Region "Method"
		''' <summary>
		''' コピー
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Function Copy() As CPermanentIfax
			' The new instance's defaults are all overwritten below.
			Dim objInfo As New CPermanentIfax

			With objInfo
					' String fields are assigned by reference; since strings cannot be changed in
					' place, the copy and the original stay independent.
					.Enable = Enable
					.CharSet = CharSet
					.MaxResolutionSetting = MaxResolutionSetting
					.MdnDsn = MdnDsn.Copy
					.FileSize = FileSize
					.Report = Report.Copy
					.MachineReceptionAbility = MachineReceptionAbility.Copy
			End With

			Return objInfo
        End Function

		''' <summary>
		''' 比較
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
			With objInfo
                ' String.Equals(String) is ordinal and case-sensitive, so "false" and "False"
                ' differ. Me.Enable must not be Nothing here, and objInfo must not be Nothing
                ' either.
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                ElseIf Me.CharSet.Equals(.CharSet) = False Then
                    Return False
                ElseIf Me.MaxResolutionSetting.Equals(.MaxResolutionSetting) = False Then
                    Return False
                ElseIf Me.MdnDsn.Equals(.MdnDsn) = False Then
                    Return False
                ElseIf Me.FileSize.Equals(.FileSize) = False Then
                    Return False
                ElseIf Me.Report.Equals(.Report) = False Then
                    Return False
                ElseIf Me.MachineReceptionAbility.Equals(.MachineReceptionAbility) = False Then
                    Return False
                Else
                    ' Reached only when all seven fields match.
                    Return True
                End If
			End With
        End Function

		''' <summary>
		''' XmlIgnore leaves this property out of the XML, so the state is serialized only through
		''' Enable.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' CBool accepts "True" or "False" in any letter case, and numeric text as well;
				' any other text raises InvalidCastException.
				Return CBool(myEnable)
			End Get
			Set(ByVal Value As Boolean)
				' CStr on a Boolean yields "True" or "False". So reading "true" through IsEnable
				' and writing it back stores "True", which Equals then treats as a different value
				' from the original "true".
				myEnable = CStr(Value)
			End Set
		End Property

#End Region 'Methods
    End Class
End Namespace
