' Holds one SSD setting as free text that XmlSerializer writes under the element name Type, with
' Copy, Equals and a mapping of the text to SsdTypeEnum.
Imports System.Xml.Serialization


Namespace AdminSetting.DetailInfo.Parameter
	
	<XmlType(TypeName:="Ssd")>  _
	Public Class CSsd
		
		#Region "=== Types ==="
		Public Enum SsdTypeEnum
			Ssd512M
			Ssd1G
			SsdNothing
		End Enum
		#End Region
		
		
		#Region "=== Constructors ==="
		Public Sub New()
			
		End Sub
		#End Region
		
		#Region "=== Property ==="
		<XmlElement(ElementName:="Type")>  _
		Public Property SsdType() As String
			Get
				Return m_SsdType
			End Get
			Set
				m_SsdType = Value
			End Set
		End Property
		#End Region
		
		
		#Region "=== Methods ==="
		
		Public Function Copy() As CSsd
			Dim temp As CSsd = New CSsd
			
			With temp
				.SsdType = SsdType
			End With
			
			Copy = temp
		End Function
		
		Public Function Equals(ByVal objInfo As CSsd) As Boolean
			With objInfo
				' String.Equals is ordinal and case-sensitive, so "1G" and "1g" count as
				' different.
				If Not SsdType.Equals(.SsdType) Then
					Return False
				End If
			End With
			Return True
		End Function
		
		''' <summary>
		''' Matching is exact and case-sensitive: "512M" gives Ssd512M and "1G" gives Ssd1G;
		''' Nothing, empty text or anything else, such as "1g", falls through to SsdNothing.
		''' </summary>
		Public Function GetSsdType() As SsdTypeEnum
			If m_SsdType Is Nothing OrElse m_SsdType.Length = 0 Then
				Return SsdTypeEnum.SsdNothing
			Else
				If "512M".Equals(m_SsdType) Then
					Return SsdTypeEnum.Ssd512M
				ElseIf "1G".Equals(m_SsdType) Then
					Return SsdTypeEnum.Ssd1G
				End If
			End If
			Return SsdTypeEnum.SsdNothing
		End Function
		
		#End Region
		
		#Region "=== Members ==="
		Private m_SsdType As String = ""
		#End Region
		
	End Class
	
End Namespace
