' Groups two detail counter lists, one by size and one by mode, into one object serialized to XML.
' Copy and Equals pass each list to that list type's own Copy or Equals.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter
	''' <summary>
	''' CDetailCounterInfo
	''' </summary>
	<XmlType(Namespace:="DataObjectV30.Device.AdminInfo.Counter")> _
	Public Class CDetailCounterInfo

#Region "Member"

		''' <summary>
		''' Both lists start empty and non-Nothing so that Copy and Equals can call into them
		''' directly.
		''' </summary>
		Private myBySizeCounterInfoList As New CBySizeCounterInfoList
		Private myModeCounterInfoList As New CModeCounterInfoList

#End Region

#Region "Property"

		Public Property BySizeCounterInfoList() As CBySizeCounterInfoList
			Get
				Return Me.myBySizeCounterInfoList
			End Get
			Set(ByVal Value As CBySizeCounterInfoList)
				Me.myBySizeCounterInfoList = Value
			End Set
		End Property

		Public Property ModeCounterInfoList() As CModeCounterInfoList
			Get
				Return Me.myModeCounterInfoList
			End Get
			Set(ByVal Value As CModeCounterInfoList)
				Me.myModeCounterInfoList = Value
			End Set
		End Property

#End Region

#Region "Function"

		' copy
		Public Function Copy() As CDetailCounterInfo

			Dim newDetailCounterInfo As New CDetailCounterInfo
			With newDetailCounterInfo
				.BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy()
				.ModeCounterInfoList = Me.ModeCounterInfoList.Copy()
			End With
			Return newDetailCounterInfo

		End Function

		' Equals
		Public Overloads Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean

			' There is no Nothing check here: a Nothing objInfo throws NullReferenceException when
			' its size list is read. The mode lists are compared only if the size lists match.
			If (Not Me.BySizeCounterInfoList.Equals(objInfo.BySizeCounterInfoList)) Then Return False
			If (Not Me.ModeCounterInfoList.Equals(objInfo.ModeCounterInfoList)) Then Return False
			Return True

		End Function

#End Region

	End Class
End Namespace
