' Holds the permanent Internet fax settings that the XML serializer writes as an "Ifax" element.
' Its string values take defaults from the public constants, and three nested setting objects are
' created eagerly. Copy and Equals cover all eight members, copying nested objects through their
' own Copy and comparing strings ordinally. Two XmlIgnore Boolean properties give typed access:
' IsEnable converts Enable between Boolean and its "True"/"False" text, and IsContentTypeAddition
' maps ContentTypeAddition to the On/Off constants.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
	<System.Xml.Serialization.XmlType("Ifax")> _
	Public Class CPermanentIfax
		''' <summary>
		''' Stored as text and read back through IsEnable with VB's implicit string-to-Boolean
		''' conversion, so it must hold text that conversion accepts, such as "True" or "False".
		''' </summary>
		Private myEnable As String = "False"
		Private myCharSet As String = CharSet_us_ascii
		Private myMaxResolutionSetting As String = MaxResolutionSetting_SuperFine
		Private myMdnDsn As New CMdnDsn
		''' <summary>
		''' FileSize is text, so Equals compares it as a string: "0" and "00" differ.
		''' </summary>
		Private myFileSize As String = "0"
		Private myReport As New CIfaxPermanentReport
		Private myMachineReceptionAbility As New CIfaxModeCapability
		''' <summary>
		''' Refers to COMMON_OFF declared below; constants are resolved at compile time, so the
		''' order does not matter.
		''' </summary>
		Private myContentTypeAddition As String = COMMON_OFF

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
		Public Property MdnDsn() As CMdnDsn
			Get
				Return myMdnDsn
			End Get
			Set(ByVal Value As CMdnDsn)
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

        Public Property ContentTypeAddition() As String
            Get
                Return myContentTypeAddition
            End Get
            Set(ByVal Value As String)
                myContentTypeAddition = Value
            End Set
        End Property

		''' <summary>
		''' Strings are assigned directly, and the three nested objects are duplicated through their
		''' own Copy, so the result shares no setting objects with this one.
		''' </summary>
		Public Function Copy() As CPermanentIfax
			Dim objInfo As New CPermanentIfax
			objInfo.Enable = Me.Enable
			objInfo.CharSet = Me.CharSet
			objInfo.MaxResolutionSetting = Me.MaxResolutionSetting
			objInfo.MdnDsn = Me.MdnDsn.Copy
			objInfo.FileSize = Me.FileSize
			objInfo.Report = Me.Report.copy
			objInfo.MachineReceptionAbility = Me.MachineReceptionAbility.copy
			objInfo.ContentTypeAddition = Me.ContentTypeAddition
			Copy = objInfo
			objInfo = Nothing
		End Function
		Public Overloads Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
			' objInfo must not be Nothing. Every string member on this instance must also be
			' non-Nothing, because each comparison calls Equals on it.
			With objInfo
				If Not (Me.Enable.Equals(.Enable)) Then
					Return False
				ElseIf Not (Me.CharSet.Equals(.CharSet)) Then
					Return False
				ElseIf Not (Me.MaxResolutionSetting.Equals(.MaxResolutionSetting)) Then
					Return False
				ElseIf Not (Me.MdnDsn.Equals(.MdnDsn)) Then
					Return False
				ElseIf Not (Me.FileSize.Equals(.FileSize)) Then
					Return False
				ElseIf Not (Me.Report.Equals(.Report)) Then
					Return False
				ElseIf Not (Me.MachineReceptionAbility.Equals(.MachineReceptionAbility)) Then
					Return False
				ElseIf Not (Me.ContentTypeAddition.Equals(.ContentTypeAddition)) Then
					Return False
				End If
			End With
			Return True
		End Function

		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' Implicit conversion of the string to Boolean, which ignores case. "False" gives
				' False and "True" gives True, while text that is not a Boolean value raises
				' InvalidCastException.
				Return myEnable
			End Get
			Set(ByVal Value As Boolean)
				' Stores the Boolean as text, so True becomes "True" and False becomes "False",
				' the form the getter reads back.
				myEnable = Value
			End Set
		End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property IsContentTypeAddition() As Boolean
            Get
                ' Nothing or empty is normalized to COMMON_OFF in the field before the test, so a
                ' read can change ContentTypeAddition. After that, only exactly "On" gives True.
                If myContentTypeAddition Is Nothing OrElse myContentTypeAddition.Length = 0 Then
                    myContentTypeAddition = COMMON_OFF
                End If

                If myContentTypeAddition.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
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
