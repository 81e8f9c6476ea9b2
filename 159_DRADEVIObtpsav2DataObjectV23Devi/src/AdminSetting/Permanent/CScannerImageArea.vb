' Holds scanner image-area settings: three string values plus an auto-erase block. Copy passes the
' strings to a new instance and takes the block from its own Copy. Equals compares the four
' members in declaration order and stops at the first difference. XmlType sets the XML namespace
' the serializer uses for this type.
#Region " Import Namespace "

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

#End Region


Namespace AdminSetting.Permanent

	<XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent")> _
	Public Class CScannerImageArea

		''' <summary>
		''' The three strings start empty rather than Nothing, which keeps the String.Equals calls
		''' in Equals from throwing on a fresh instance; a setter given Nothing removes that
		''' guarantee.
		''' </summary>
		Private myAutoOuterErase As String = ""
		Private myAutoErase As CAutoErase = New CAutoErase
		Private myRepeatAdjust As String = ""
		Private myAdfOuterErase As String = ""


		Public Property AutoOuterErase() As String
			Get
				Return myAutoOuterErase
			End Get
			Set(ByVal Value As String)

				myAutoOuterErase = Value
			End Set
		End Property

		Public Property AutoErase() As CAutoErase
			Get
				Return myAutoErase
			End Get
			Set(ByVal Value As CAutoErase)

				myAutoErase = Value
			End Set
		End Property

		Public Property RepeatAdjust() As String
			Get
				Return myRepeatAdjust
			End Get
			Set(ByVal Value As String)

				myRepeatAdjust = Value
			End Set
		End Property

		Public Property AdfOuterErase() As String
			Get
				Return myAdfOuterErase
			End Get
			Set(ByVal Value As String)

				myAdfOuterErase = Value
			End Set
		End Property


		Public Function Copy() As CScannerImageArea

			Dim objCopy, objTemp As CScannerImageArea
			objCopy = New CScannerImageArea
			objTemp = objCopy
			With objTemp

				.AutoOuterErase = AutoOuterErase
				.AutoErase = AutoErase.Copy
				.RepeatAdjust = RepeatAdjust
				.AdfOuterErase = AdfOuterErase
			End With
			objTemp = Nothing
			Return objCopy
		End Function

		''' <summary>
		''' A null argument throws NullReferenceException; an empty string equals only another empty
		''' string.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CScannerImageArea) As Boolean

			Dim objTarget As CScannerImageArea = objInfo
			If (Not Me.AutoOuterErase.Equals(objTarget.AutoOuterErase)) Then
				Return (False)

			ElseIf (Not Me.AutoErase.Equals(objTarget.AutoErase)) Then
				Return (False)

			ElseIf (Not Me.RepeatAdjust.Equals(objTarget.RepeatAdjust)) Then
				Return (False)

			ElseIf (Not Me.AdfOuterErase.Equals(objTarget.AdfOuterErase)) Then
				Return (False)
			Else
				objTarget = Nothing
				Return (True)
			End If
		End Function
    End Class
    
End Namespace
