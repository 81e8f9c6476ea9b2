' Groups a device's counter readings into seven parts: total, copy, print and scan/fax counter
' lists, paper sheet info, detail counters and an eco index. Every part starts as a new instance.
' Copy and Equals delegate to each part's own Copy and Equals in one fixed order. A part added
' here needs a property, an initialized field and a line in both Copy and Equals; otherwise Copy
' leaves it at its default and Equals ignores it.
Imports System.Xml.Serialization

Namespace AdminInfo

	''' <summary>
	''' The XML type sits in the DataObjectV69.Device.AdminInfo namespace, like the other AdminInfo
	''' types here.
	''' </summary>
	<XmlType(Namespace:="DataObjectV69.Device.AdminInfo")> _
	Public Class CDeviceCounterInfo

		' DataObjectV69.Device.AdminInfo.Counter 記載の内容を使用すること
		Public Property TotalCounterInfoList() As Counter.CTotalCounterInfoList
			Get
				Return myTotalCounterInfoList
			End Get
			Set(value As Counter.CTotalCounterInfoList)
				myTotalCounterInfoList = value
			End Set
		End Property
		''' <summary>
		''' Each backing field starts as a new instance, so that a fresh object serializes every
		''' section and Copy and Equals can dereference each part. Setting any part to Nothing makes
		''' both methods throw.
		''' </summary>
		Private myTotalCounterInfoList As New Counter.CTotalCounterInfoList

		Public Property PaperSheetInfo() As CPaperSheetInfo
			Get
				Return myPaperSheetInfo
			End Get
			Set(value As CPaperSheetInfo)
				myPaperSheetInfo = value
			End Set
		End Property
		Private myPaperSheetInfo As New CPaperSheetInfo

		' DataObjectV69.Device.AdminInfo.Counter 記載の内容を使用すること
		Public Property CopyCounterInfoList() As Counter.CCopyCounterInfoList
			Get
				Return myCopyCounterInfoList
			End Get
			Set(value As Counter.CCopyCounterInfoList)
				myCopyCounterInfoList = value
			End Set
		End Property
		Private myCopyCounterInfoList As New Counter.CCopyCounterInfoList

		Public Property PrintCounterInfoList() As Counter.CPrintCounterInfoList
			Get
				Return myPrintCounterInfoList
			End Get
			Set(value As Counter.CPrintCounterInfoList)
				myPrintCounterInfoList = value
			End Set
		End Property
		Private myPrintCounterInfoList As New Counter.CPrintCounterInfoList

		Public Property ScanFaxCounterInfoList() As Counter.CScanFaxCounterInfoList
			Get
				Return myScanFaxCounterInfoList
			End Get
			Set(value As Counter.CScanFaxCounterInfoList)
				myScanFaxCounterInfoList = value
			End Set
		End Property
		Private myScanFaxCounterInfoList As New Counter.CScanFaxCounterInfoList

		Public Property DetailCounterInfo() As Counter.CDetailCounterInfo
			Get
				Return myDetailCounterInfo
			End Get
			Set(value As Counter.CDetailCounterInfo)
				myDetailCounterInfo = value
			End Set
		End Property
		Private myDetailCounterInfo As New Counter.CDetailCounterInfo

		Public Property EcoIndex() As Counter.CEcoIndex
			Get
				Return myEcoIndex
			End Get
			Set(value As Counter.CEcoIndex)
				myEcoIndex = value
			End Set
		End Property
		Private myEcoIndex As New Counter.CEcoIndex
        ''' <summary>
        ''' Replaces each of the seven parts with the result of its own Copy, so the copy and the
        ''' original share no top-level part objects.
        ''' </summary>
        Public Function Copy() As CDeviceCounterInfo
            Dim objCopy As New CDeviceCounterInfo
            With objCopy
                .TotalCounterInfoList = Me.TotalCounterInfoList.Copy
                .PaperSheetInfo = Me.PaperSheetInfo.Copy
                .CopyCounterInfoList = Me.CopyCounterInfoList.Copy
                .PrintCounterInfoList = Me.PrintCounterInfoList.Copy
                .ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy
                .DetailCounterInfo = Me.DetailCounterInfo.Copy
                .EcoIndex = Me.EcoIndex.Copy
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' Checks the parts in the same order as Copy, from TotalCounterInfoList to EcoIndex, and
        ''' returns False at the first part whose Equals fails. A null argument throws instead of
        ''' returning False.
        ''' </summary>
        Public Function Equals(objInfo As CDeviceCounterInfo) As Boolean
            With objInfo
                If (Me.TotalCounterInfoList.Equals(.TotalCounterInfoList) = False) Then
                    Return False
                End If
                If (Me.PaperSheetInfo.Equals(.PaperSheetInfo) = False) Then
                    Return False
                End If
                If (Me.CopyCounterInfoList.Equals(.CopyCounterInfoList) = False) Then
                    Return False
                End If
                If (Me.PrintCounterInfoList.Equals(.PrintCounterInfoList) = False) Then
                    Return False
                End If
                If (Me.ScanFaxCounterInfoList.Equals(.ScanFaxCounterInfoList) = False) Then
                    Return False
                End If
                If (Me.DetailCounterInfo.Equals(.DetailCounterInfo) = False) Then
                    Return False
                End If
                If (Me.EcoIndex.Equals(.EcoIndex) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
