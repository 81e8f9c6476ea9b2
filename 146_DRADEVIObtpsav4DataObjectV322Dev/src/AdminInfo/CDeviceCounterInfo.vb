' Groups a device's counter data into four counter lists (total, copy, print and scan/fax) and one
' detail-counter object, serialized in the AdminInfo XML namespace. The constructor fills every
' slot with an empty instance, because Copy and Equals call members on each slot without checking
' for Nothing. Copy and Equals visit the five parts in the same fixed order and hand each part to
' its own Copy or Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminInfo.PartStatus
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminInfo.Status
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminInfo.Counter

Namespace AdminInfo
<XmlType(Namespace:="DataObjectV322.Device.AdminInfo")> _
Public Class CDeviceCounterInfo

#Region "Member"
	''' <summary>
	''' Each field backs one property with no extra logic; assigning Nothing through a setter makes
	''' later Copy or Equals calls throw NullReferenceException.
	''' </summary>
	Private myTotalCounterInfoList As CTotalCounterInfoList
	Private myCopyCounterInfoList As CCopyCounterInfoList
	Private myPrintCounterInfoList As CPrintCounterInfoList
	Private myScanFaxCounterInfoList As CScanFaxCounterInfoList
	Private myDetailCounterInfo As CDetailCounterInfo
#End Region

	Public Sub New()
		myTotalCounterInfoList = New CTotalCounterInfoList()
		myCopyCounterInfoList = New CCopyCounterInfoList()
		myPrintCounterInfoList = New CPrintCounterInfoList()
		myScanFaxCounterInfoList = New CScanFaxCounterInfoList()
		myDetailCounterInfo = New CDetailCounterInfo
	End Sub

#Region "Property"
	Public Property TotalCounterInfoList() As CTotalCounterInfoList
		Get
			Return myTotalCounterInfoList
		End Get
		Set(ByVal Value As CTotalCounterInfoList)
			myTotalCounterInfoList = Value
		End Set
	End Property

	Public Property CopyCounterInfoList() As CCopyCounterInfoList
		Get
			Return myCopyCounterInfoList
		End Get
		Set(ByVal Value As CCopyCounterInfoList)
			myCopyCounterInfoList = Value
		End Set
	End Property

	Public Property PrintCounterInfoList() As CPrintCounterInfoList
		Get
			Return myPrintCounterInfoList
		End Get
		Set(ByVal Value As CPrintCounterInfoList)
			myPrintCounterInfoList = Value
		End Set
	End Property

	Public Property ScanFaxCounterInfoList() As CScanFaxCounterInfoList
		Get
			Return myScanFaxCounterInfoList
		End Get
		Set(ByVal Value As CScanFaxCounterInfoList)
			myScanFaxCounterInfoList = Value
		End Set
	End Property

	Public Property DetailCounterInfo() As CDetailCounterInfo
		Get
			Return myDetailCounterInfo
		End Get
		Set(ByVal Value As CDetailCounterInfo)
			myDetailCounterInfo = Value
		End Set
	End Property
#End Region

	Public Function Copy() As CDeviceCounterInfo
		' The new object's empty constructor-built parts are discarded and replaced by what each
		' part's Copy returns.
		Dim obj As CDeviceCounterInfo = New CDeviceCounterInfo()
		With obj
			.TotalCounterInfoList = TotalCounterInfoList.Copy()
			.CopyCounterInfoList = CopyCounterInfoList.Copy()
			.PrintCounterInfoList = PrintCounterInfoList.Copy()
			.ScanFaxCounterInfoList = ScanFaxCounterInfoList.Copy()
			.DetailCounterInfo = DetailCounterInfo.Copy()
		End With
		Return obj
	End Function

	''' <summary>
	''' Overloads adds this typed comparison beside Object.Equals; hashing and collection searches
	''' still use the Object version, which compares references.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean
		' objInfo must not be Nothing; the first unequal part returns False and the remaining
		' parts are not compared.
		With objInfo
			' This object's part is the receiver, so its parts must be set as well as the
			' argument's.
			If Not TotalCounterInfoList.Equals(.TotalCounterInfoList) Then
				Return False
			End If
			If Not CopyCounterInfoList.Equals(.CopyCounterInfoList) Then
				Return False
			End If
			If Not PrintCounterInfoList.Equals(.PrintCounterInfoList) Then
				Return False
			End If
			If Not ScanFaxCounterInfoList.Equals(.ScanFaxCounterInfoList) Then
				Return False
			End If
			If Not DetailCounterInfo.Equals(.DetailCounterInfo) Then
				Return False
			End If
        End With
        Return True
    End Function
End Class
End Namespace
