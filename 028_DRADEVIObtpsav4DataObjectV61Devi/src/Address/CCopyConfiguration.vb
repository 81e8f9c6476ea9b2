Imports System.Xml.Serialization
Namespace Address
''' <summary>
''' Rs[Ý¬îñðÛ·ï
''' </summary>
''' <history>
'''   Create 2007/09/28
''' </history>
<XmlType(Namespace:="DataObjectV61.Device.Address")> Public Class CCopyConfiguration

	''' <summary>
	''' Þðln
	''' </summary>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
	Public Property Support() As String
		Get
			Return Me.mySupport
		End Get
		Set(ByVal Value As String)
			Me.mySupport = Value
		End Set
	End Property
	Private mySupport As String = ""

	''' <summary>
	''' Resolution . å 
	''' </summary>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
	Public Property MaxValue() As String
		Get
			Return Me.myMaxValue
		End Get
		Set(ByVal Value As String)
			Me.myMaxValue = Value
		End Set
	End Property
	''' <summary>
	''' Kept as text; nothing here parses or range-checks it.
	''' </summary>
	Private myMaxValue As String = ""

	''' <summary>
	''' ZeÌRs[
	''' </summary>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
    Public Function Copy() As CCopyConfiguration
        Dim ret As New CCopyConfiguration
        With ret
            ' Both members are strings, so the copy is independent of this object.
            .Support = Me.Support
            .MaxValue = Me.MaxValue
        End With
        Return ret

    End Function

	''' <summary>
	''' On»¿ (Þ¿ à_)
	''' </summary>
	''' <param name="objInfo">r .NET Object </param>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
	Public Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean
		With objInfo
			' objInfo and both values must be non-Nothing. Values are compared as exact text, so
			' "10" and "010" differ.
			If Not Me.Support.Equals(.Support) Then Return False
			If Not Me.MaxValue.Equals(.MaxValue) Then Return False
		End With
		Return True
	End Function
End Class
End Namespace
