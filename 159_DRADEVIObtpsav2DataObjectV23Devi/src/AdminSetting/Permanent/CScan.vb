' Holds the permanent scan settings: four setting collections (content, subject, prefix, suffix),
' a scan-function block, a scan-default block and two compression choices kept as strings. Every
' object member is created on construction, so the getters return Nothing only if a setter has
' stored it. Copy fills a new instance from each member's Copy and passes the strings across
' directly, which is enough because .NET strings are immutable. Equals checks the same eight
' members in the same order and returns False at the first mismatch.
#Region " Import Namespace "

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

#End Region


Namespace AdminSetting.Permanent

	<XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent")> _
	Public Class CScan

		Private myContentSettingList As CContentSettingCollection = New CContentSettingCollection
		Private mySubjectSettingList As CSubjectSettingCollection = New CSubjectSettingCollection
		Private myPrefixSettingList As CPrefixSettingCollection = New CPrefixSettingCollection
		Private mySuffixSettingList As CSuffixSettingCollection = New CSuffixSettingCollection
		Private myScanFunction As CScanPermanentFunction = New CScanPermanentFunction
		Private myScanDefault As CScanDefault = New CScanDefault
		''' <summary>
		''' These default to "Mmr" and "Standard"; neither setter checks its value against the
		''' constants, so any text, including Nothing, is stored as given.
		''' </summary>
		Private myCompressMono As String = CompressMono_Mmr
		Private myCompressJpeg As String = CompressJpeg_Standard
#Region " Consts "
		''' <summary>
		''' These are the named values for the two compression strings; inside this class they serve
		''' only as field defaults, and no setter compares against them.
		''' </summary>
		Public Const CompressMono_Mmr As String = "Mmr"
		Public Const CompressMono_Mh As String = "Mh"
		Public Const CompressJpeg_Low As String = "Low"
		Public Const CompressJpeg_Standard As String = "Standard"
		Public Const CompressJpeg_High As String = "High"
#End Region

		Public Property ContentSettingList() As CContentSettingCollection
			Get
				Return myContentSettingList
			End Get
			Set(ByVal Value As CContentSettingCollection)

				myContentSettingList = Value
			End Set
		End Property

		Public Property SubjectSettingList() As CSubjectSettingCollection
			Get
				Return mySubjectSettingList
			End Get
			Set(ByVal Value As CSubjectSettingCollection)

				mySubjectSettingList = Value
			End Set
		End Property

		Public Property PrefixSettingList() As CPrefixSettingCollection
			Get
				Return myPrefixSettingList
			End Get
			Set(ByVal Value As CPrefixSettingCollection)

				myPrefixSettingList = Value
			End Set
		End Property

		Public Property SuffixSettingList() As CSuffixSettingCollection
			Get
				Return mySuffixSettingList
			End Get
			Set(ByVal Value As CSuffixSettingCollection)

				mySuffixSettingList = Value
			End Set
		End Property

		Public Property ScanFunction() As CScanPermanentFunction
			Get
                Return myScanFunction
			End Get
			Set(ByVal Value As CScanPermanentFunction)

				myScanFunction = Value
			End Set
		End Property

		Public Property ScanDefault() As CScanDefault
			Get
                Return myScanDefault
			End Get
			Set(ByVal Value As CScanDefault)

				myScanDefault = Value
			End Set
		End Property

		Public Property CompressMono() As String
			Get
				Return myCompressMono
			End Get
			Set(ByVal Value As String)

				myCompressMono = Value
			End Set
		End Property

		Public Property CompressJpeg() As String
			Get
				Return myCompressJpeg
			End Get
			Set(ByVal Value As String)

				myCompressJpeg = Value
			End Set
		End Property


		''' <summary>
		''' The order of assignments does not matter: each line reads one member of this instance
		''' and writes the same member of the new one, and no setter has side effects.
		''' </summary>
		Public Function Copy() As CScan

			Dim objCopy, objTemp As CScan
			objCopy = New CScan
			objTemp = objCopy
			With objTemp

				.ContentSettingList = ContentSettingList.Copy
				.SubjectSettingList = SubjectSettingList.Copy
				.PrefixSettingList = PrefixSettingList.Copy
				.SuffixSettingList = SuffixSettingList.Copy
				.ScanFunction = ScanFunction.Copy
				.ScanDefault = ScanDefault.Copy
				.CompressMono = CompressMono
				.CompressJpeg = CompressJpeg
			End With
			objTemp = Nothing
			Return objCopy
		End Function

		''' <summary>
		''' A null argument throws NullReferenceException on the first access. The compression
		''' strings are compared ordinally and case-sensitively, so "mmr" and "Mmr" count as
		''' different. A Nothing CompressMono on this instance throws, while one on the argument
		''' only yields False.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CScan) As Boolean

			Dim objTarget As CScan = objInfo
			If (Not Me.ContentSettingList.Equals(objTarget.ContentSettingList)) Then
				Return (False)

			ElseIf (Not Me.SubjectSettingList.Equals(objTarget.SubjectSettingList)) Then
				Return (False)

			ElseIf (Not Me.PrefixSettingList.Equals(objTarget.PrefixSettingList)) Then
				Return (False)

			ElseIf (Not Me.SuffixSettingList.Equals(objTarget.SuffixSettingList)) Then
				Return (False)

			ElseIf (Not Me.ScanFunction.Equals(objTarget.ScanFunction)) Then
				Return (False)

			ElseIf (Not Me.ScanDefault.Equals(objTarget.ScanDefault)) Then
				Return (False)

			ElseIf (Not Me.CompressMono.Equals(objTarget.CompressMono)) Then
				Return (False)

			ElseIf (Not Me.CompressJpeg.Equals(objTarget.CompressJpeg)) Then
				Return (False)
			Else
				objTarget = Nothing
				Return (True)
			End If
		End Function
    End Class
    
End Namespace
