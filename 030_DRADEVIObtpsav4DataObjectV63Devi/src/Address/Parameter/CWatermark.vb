' Holds watermark settings as three strings plus a nested CPositionAdjust, and XmlSerializer
' writes it under the type name Watermark. Copy builds a new instance field by field and calls
' CPositionAdjust.Copy, so the copy gets its own position object. Equals compares the three
' strings ordinally and then hands off to CPositionAdjust.Equals, stopping at the first mismatch.
Imports System.Xml.Serialization

Namespace Address.Parameter


	''' <summary>
	'''透し情報を処理するクラス。
	''' </summary>
    <XmlType(TypeName:="Watermark")> _
    Public Class CWatermark
		''' <summary>
		'''透し有無
		''' </summary>
        Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property
		Private myEnable As String = ""
		
		''' <summary>
		'''透し種類
		''' </summary>
        Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property
		Private myType As String = ""
		
		''' <summary>
		'''透し濃度
		''' </summary>
        Public Property Density() As String
			Get
				Return myDensity
			End Get
			Set(ByVal Value As String)
				myDensity = Value
			End Set
		End Property
		Private myDensity As String = ""
		
		''' <summary>
		'''透し位置調整
		''' </summary>
        Public Property PositionAdjust() As CPositionAdjust
			Get
				Return myPositionAdjust
			End Get
			Set(ByVal Value As CPositionAdjust)
				myPositionAdjust = Value
			End Set
		End Property
		''' <summary>
		''' Created with the instance so Copy and Equals can call into it straight away. If it is
		''' set to Nothing, both of those calls fail.
		''' </summary>
		Private myPositionAdjust As New CPositionAdjust
		
		Public Sub New()
			
		End Sub
		''' <summary>
		'''透し情報クラスコピー関数
		''' </summary>
		Public Function Copy() As CWatermark
			Dim WatermarkInfo As New CWatermark
			With WatermarkInfo
				.Enable = Me.Enable
				.Type = Me.Type
				.Density = Me.Density
				' Uses the nested object's own Copy rather than the same reference, so changing
				' the copy's position settings leaves this instance unchanged.
				.PositionAdjust = Me.PositionAdjust.Copy
			End With
			Copy = WatermarkInfo
		End Function
		
		''' <summary>
		'''等価比較関数
		''' </summary>
		''' <param name="objInfo">比較対象オブジェクト</param>
		''' <returns>True:等価、False:非等価</returns>
		Public Function Equals(ByVal objInfo As CWatermark) As Boolean
			' objInfo and every string member must be non-Nothing, because each check calls Equals
			' on them without a test. The comparison is case-sensitive, so "ON" and "On" count as
			' different.
			With objInfo
				If Me.Enable.Equals(.Enable) = False Then
					Return False
				End If

				If Me.Type.Equals(.Type) = False Then
					Return False
				End If

				If Me.Density.Equals(.Density) = False Then
					Return False
				End If

				If Me.PositionAdjust.Equals(.PositionAdjust) = False Then
					Return False
				End If

			End With
			Return True
		End Function
	End Class
End Namespace
