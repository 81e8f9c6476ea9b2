Imports System.Xml.Serialization


Namespace AdminSetting.Permanent
	Public Class CTsi

		''' <summary>
		''' Kept as text; the constructor stores the string False, and Equals compares
		''' case-sensitively, so False and false count as different.
		''' </summary>
		Private myEnable As String
		Private myNotExistSpecifiedBox As String
		Private myBoxNo As String
		''' <summary>
		''' Owned by this object; Copy gives the copy its own collection through the collection's
		''' Copy instead of sharing this reference.
		''' </summary>
		Private myTsiList As Parameter.CTsiCollection
		''' <summary>
		''' Holds On, Off or the empty default; IsPrintAfterReceived reads and writes it.
		''' </summary>
		Private myPrintAfterReceived As String
		Private myTsiConfiguration2 As Parameter.CTsiConfiguration2
		Private myTargetNo As String

		Private Const COMMON_ON As String = "On"
		Private Const COMMON_OFF As String = "Off"

		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

		Public Property NotExistSpecifiedBox() As String
			Get
				Return myNotExistSpecifiedBox
			End Get
			Set(ByVal Value As String)
				myNotExistSpecifiedBox = Value
			End Set
		End Property

		Public Property BoxNo() As String
			Get
				Return myBoxNo
			End Get
			Set(ByVal Value As String)
				myBoxNo = Value
			End Set
		End Property

		Public Property TargetNo() As String
			Get
				Return myTargetNo
			End Get
			Set(ByVal Value As String)
				myTargetNo = Value
			End Set
		End Property

		''' <summary>
		''' 関連づけ一覧
		''' </summary>
		Public Property TsiList() As Parameter.CTsiCollection
			Get
				Return myTsiList
			End Get
			Set(ByVal Value As Parameter.CTsiCollection)
				myTsiList = Value
			End Set
		End Property

		Public Property PrintAfterReceived() As String
			Get
				Return myPrintAfterReceived
			End Get
			Set(ByVal Value As String)
				myPrintAfterReceived = Value
			End Set
		End Property

		Public Property TsiConfiguration2() As Parameter.CTsiConfiguration2
			Get
				Return myTsiConfiguration2
			End Get
			Set(ByVal Value As Parameter.CTsiConfiguration2)
				myTsiConfiguration2 = Value
			End Set
		End Property

		Public Sub New()
			Me.myEnable = "False"
			Me.myNotExistSpecifiedBox = ""
			Me.myBoxNo = ""
			Me.myTsiList = New Parameter.CTsiCollection
			Me.myPrintAfterReceived = ""
			Me.myTsiConfiguration2 = New Parameter.CTsiConfiguration2
			Me.myTargetNo = ""
		End Sub

		''' <summary>
		''' The copy gets its own TsiList and TsiConfiguration2, so editing one object later leaves
		''' the other unchanged.
		''' </summary>
		Public Function Copy() As CTsi
			Dim obj As New CTsi
			With obj
				.Enable = Me.Enable
				.NotExistSpecifiedBox = Me.NotExistSpecifiedBox
				.BoxNo = Me.BoxNo
				.TsiList = Me.TsiList.Copy
				.PrintAfterReceived = Me.PrintAfterReceived
				.TsiConfiguration2 = Me.TsiConfiguration2.Copy
				.TargetNo = Me.TargetNo
			End With
			Return obj
		End Function

		''' <summary>
		''' Returns False at the first differing member; objInfo and each member of this instance
		''' must not be Nothing. Code holding the object as Object gets reference equality instead,
		''' since this takes a CTsi.
		''' </summary>
		Public Function Equals(ByVal objInfo As CTsi) As Boolean

			With objInfo
				If Not Me.Enable.Equals(.Enable) Then Return False
				If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
				If Not Me.BoxNo.Equals(.BoxNo) Then Return False
				If Not Me.TsiList.Equals(.TsiList) Then Return False
				If Not Me.PrintAfterReceived.Equals(.PrintAfterReceived) Then Return False
				If Not Me.TsiConfiguration2.Equals(.TsiConfiguration2) Then Return False
				If Not Me.TargetNo.Equals(.TargetNo) Then Return False
			End With

			Return True
		End Function

		''' <summary>
		''' Returns True as soon as any entry reports a link to abbrNo; an empty TsiList gives
		''' False.
		''' </summary>
		Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean
			Dim tsiSetting As Parameter.CTsiSetting
			For Each tsiSetting In Me.TsiList
				If tsiSetting.IsLinkedToAbbr(abbrNo) Then
					Return True
				End If
			Next

			Return False
		End Function


		''' <summary>
		''' Same first-match scan, delegating to each entry's IsLinkedToGroupAbbr.
		''' </summary>
		Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean
			Dim tsiSetting As Parameter.CTsiSetting
			For Each tsiSetting In Me.TsiList
				If tsiSetting.IsLinkedToGroupAbbr(groupAbbrNo) Then
					Return True
				End If
			Next

			Return False
		End Function

		''' <summary>
		''' Same scan for a box ID.
		''' </summary>
		Public Function IsLinkedToBox(ByVal boxID As String) As Boolean
			Dim tsiSetting As Parameter.CTsiSetting
			For Each tsiSetting In Me.TsiList
				If tsiSetting.IsLinkedToBox(boxID) Then
					Return True
				End If
			Next

			Return False
		End Function

		''' <summary>
		''' XmlIgnore keeps this Boolean view out of the XML, so only the PrintAfterReceived text is
		''' persisted.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsPrintAfterReceived() As Boolean
			Get
				' Nothing or empty reads as False without changing the field; text other than
				' exactly On, such as on, also gives False.
				If Me.myPrintAfterReceived Is Nothing OrElse Me.myPrintAfterReceived.Length = 0 Then
					Return False
				End If
				If Me.myPrintAfterReceived.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				' After any write the field is On or Off, so a fresh object (empty) and one set to
				' False (Off) no longer compare equal.
				If Value Then
					Me.myPrintAfterReceived = COMMON_ON
				Else
					Me.myPrintAfterReceived = COMMON_OFF
				End If
			End Set
		End Property
	End Class
End Namespace
