' Groups five counter sections of a device (total, copy, print and scan/fax lists plus a detail
' block) into one object serialized to XML under the DataObjectV30.Device.AdminInfo namespace.
' Each field starts as a new instance, so a freshly built object has no Nothing sections unless a
' setter assigns one. Copy and Equals both walk the five sections in the same fixed order and
' delegate to each section's own Copy or Equals.
Option Strict On
Option Explicit On

Imports System.Security.Permissions
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminInfo.Counter

Namespace AdminInfo
	<XmlType(Namespace:="DataObjectV30.Device.AdminInfo")> _
	Public Class CDeviceCounterInfo

		''' <summary>
		''' The sections are created when the object is built so that Copy and Equals can call into
		''' each one without a Nothing check. Assigning Nothing through a property makes those calls
		''' throw NullReferenceException.
		''' </summary>
		Private myTotalCounterInfoList As New CTotalCounterInfoList
		Private myCopyCounterInfoList As New CCopyCounterInfoList
		Private myPrintCounterInfoList As New CPrintCounterInfoList
		Private myScanFaxCounterInfoList As New CScanFaxCounterInfoList
		Private myDetailCounterInfo As New CDetailCounterInfo

#Region "Property"

		Public Property TotalCounterInfoList() As CTotalCounterInfoList
			Get
				Return Me.myTotalCounterInfoList
			End Get
			Set(ByVal Value As CTotalCounterInfoList)
				Me.myTotalCounterInfoList = Value
			End Set
		End Property

		Public Property CopyCounterInfoList() As CCopyCounterInfoList
			Get
				Return Me.myCopyCounterInfoList
			End Get
			Set(ByVal Value As CCopyCounterInfoList)
				Me.myCopyCounterInfoList = Value
			End Set
		End Property

		Public Property PrintCounterInfoList() As CPrintCounterInfoList
			Get
				Return Me.myPrintCounterInfoList
			End Get
			Set(ByVal Value As CPrintCounterInfoList)
				Me.myPrintCounterInfoList = Value
			End Set
		End Property

		Public Property ScanFaxCounterInfoList() As CScanFaxCounterInfoList
			Get
				Return Me.myScanFaxCounterInfoList
			End Get
			Set(ByVal Value As CScanFaxCounterInfoList)
				Me.myScanFaxCounterInfoList = Value
			End Set
		End Property

		Public Property DetailCounterInfo() As CDetailCounterInfo
			Get
				Return Me.myDetailCounterInfo
			End Get
			Set(ByVal Value As CDetailCounterInfo)
				Me.myDetailCounterInfo = Value
			End Set
		End Property

#End Region

		''' <summary>
		''' Builds a new instance and overwrites its five default sections with each section's Copy
		''' result. How deep the duplication goes is decided by those Copy methods.
		''' </summary>
		Public Function Copy() As CDeviceCounterInfo
			Dim newCDeviceCounterInfo As New CDeviceCounterInfo
			With newCDeviceCounterInfo
				.TotalCounterInfoList = Me.TotalCounterInfoList.Copy()
				.CopyCounterInfoList = Me.CopyCounterInfoList.Copy()
				.PrintCounterInfoList = Me.PrintCounterInfoList.Copy()
				.ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy()
				.DetailCounterInfo = Me.DetailCounterInfo.Copy()
			End With
			Return newCDeviceCounterInfo
		End Function

		''' <summary>
		''' Compares the sections in turn and returns False at the first mismatch, so later sections
		''' are not examined. A Nothing argument throws NullReferenceException when the With block
		''' reads its first section. What counts as equal is up to each section's Equals; for
		''' example, CCopyCounterInfoList compares its items by position.
		''' </summary>
		Public Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean
			With objInfo
				If (Not Me.TotalCounterInfoList.Equals(.TotalCounterInfoList)) Then
					Return False
				End If
				If (Not Me.CopyCounterInfoList.Equals(.CopyCounterInfoList)) Then
					Return False
				End If
				If (Not Me.PrintCounterInfoList.Equals(.PrintCounterInfoList)) Then
					Return False
				End If
				If (Not Me.ScanFaxCounterInfoList.Equals(.ScanFaxCounterInfoList)) Then
					Return False
				End If
				If (Not Me.DetailCounterInfo.Equals(.DetailCounterInfo)) Then
					Return False
				End If
			End With
			Return True
		End Function

	End Class

End Namespace
