' Holds watermark settings as text fields for XML serialization (on/off state, type and density),
' plus a nested CPositionAdjust object for placement. Copy builds a new instance and recurses into
' CPositionAdjust.Copy, so the copy shares no position object with the original. Equals likewise
' passes the nested comparison to CPositionAdjust.Equals.
Imports System.Xml.Serialization

Namespace Address.Parameter

	<XmlType(TypeName:="Watermark")> _
	Public Class CWatermark
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(value As String)
				myEnable = value
			End Set
		End Property
		Private myEnable As String = ""

		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(value As String)
				myType = value
			End Set
		End Property
		Private myType As String = ""

		Public Property Density() As String
			Get
				Return myDensity
			End Get
			Set(value As String)
				myDensity = value
			End Set
		End Property
		Private myDensity As String = ""

		Public Property PositionAdjust() As CPositionAdjust
			Get
				Return myPositionAdjust
			End Get
			Set(value As CPositionAdjust)
				myPositionAdjust = value
			End Set
		End Property
		''' <summary>
		''' Starts as a new instance so that Copy and Equals can call into it without a null check;
		''' if the property is assigned Nothing, both methods throw.
		''' </summary>
		Private myPositionAdjust As New CPositionAdjust

        Public Function Copy() As CWatermark
            Dim objCopy As New CWatermark
            With objCopy
                .Enable = Enable
                .Type = Type
                .Density = Density
                .PositionAdjust = PositionAdjust.Copy
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Compares with String.Equals, which is ordinal and case-sensitive, so "On" and "on"
        ''' differ. Returns False at the first field that differs; a null argument throws instead of
        ''' returning False.
        ''' </summary>
        Public Function Equals(objInfo As CWatermark) As Boolean
            With objInfo
                If (Enable.Equals(.Enable) = False) Then
                    Return False
                End If
                If (Type.Equals(.Type) = False) Then
                    Return False
                End If
                If (Density.Equals(.Density) = False) Then
                    Return False
                End If
                If (PositionAdjust.Equals(.PositionAdjust) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
