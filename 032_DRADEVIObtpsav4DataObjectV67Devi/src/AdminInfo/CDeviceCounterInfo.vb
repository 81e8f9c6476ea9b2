' Groups a device's counter data into seven sub-objects: total, copy, print and scan/fax counter
' lists, detail counters, an eco index and paper sheet info. They are serialized in the
' DataObjectV67.Device.AdminInfo XML namespace. Every sub-object is created when the instance is
' built, and each getter hands out that same live object, so edits made through it change this
' instance. Copy and Equals delegate to each sub-object's own Copy and Equals in one fixed order,
' so the structure is cloned and compared as a single value.
Namespace AdminInfo
    ''' <summary>
    ''' 'DeviceCounterInfo
    ''' </summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV67.Device.AdminInfo")> _
    Public Class CDeviceCounterInfo
#Region "fields"
        ''' <summary>
        ''' Field initializers run on every construction, including the instance made inside Copy
        ''' and any instance XmlSerializer creates. The properties therefore start with non-null
        ''' objects, which Copy and Equals call into.
        ''' </summary>
        Private myTotalCounterInfoList As New Counter.CTotalCounterInfoList
        Private myCopyCounterInfoList As New Counter.CCopyCounterInfoList
        Private myPrintCounterInfoList As New Counter.CPrintCounterInfoList
        Private myScanFaxCounterInfoList As New Counter.CScanFaxCounterInfoList
        Private myDetailCounterInfo As New Counter.CDetailCounterInfo
        Private myEcoIndex As New Counter.CEcoIndex
        Private myPaperSheetInfo As New CPaperSheetInfo
#End Region

#Region "property"

        ''' <summary>
        ''' TotalCounterInfo
        ''' </summary>
        Public Property TotalCounterInfoList() As Counter.CTotalCounterInfoList
            Get
                Return myTotalCounterInfoList
            End Get
            Set(ByVal Value As Counter.CTotalCounterInfoList)
                ' A setter replaces the whole object reference. A caller still holding the
                ' previous object keeps it, but that object is no longer part of this instance.
                ' Copy and Equals need every property to hold a non-null object.
                myTotalCounterInfoList = Value
            End Set
        End Property

        ''' <summary>
        ''' PaperSheetInfo
        ''' </summary>
        Public Property PaperSheetInfo() As CPaperSheetInfo
            Get
                Return myPaperSheetInfo
            End Get
            Set(ByVal Value As CPaperSheetInfo)
                myPaperSheetInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' CopyCounterInfo
        ''' </summary>
        Public Property CopyCounterInfoList() As Counter.CCopyCounterInfoList
            Get
                Return myCopyCounterInfoList
            End Get
            Set(ByVal Value As Counter.CCopyCounterInfoList)
                myCopyCounterInfoList = Value
            End Set
        End Property

        ''' <summary>
        ''' PrintCounterInfo
        ''' </summary>
        Public Property PrintCounterInfoList() As Counter.CPrintCounterInfoList
            Get
                Return myPrintCounterInfoList
            End Get
            Set(ByVal Value As Counter.CPrintCounterInfoList)
                myPrintCounterInfoList = Value
            End Set
        End Property

        ''' <summary>
        ''' Scan/Fax CounterInfo
        ''' </summary>
        Public Property ScanFaxCounterInfoList() As Counter.CScanFaxCounterInfoList
            Get
                Return myScanFaxCounterInfoList
            End Get
            Set(ByVal Value As Counter.CScanFaxCounterInfoList)
                myScanFaxCounterInfoList = Value
            End Set
        End Property

        ''' <summary>
        ''' DetailCounterInfo
        ''' </summary>
        Public Property DetailCounterInfo() As Counter.CDetailCounterInfo
            Get
                Return myDetailCounterInfo
            End Get
            Set(ByVal Value As Counter.CDetailCounterInfo)
                myDetailCounterInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' EcoIndex
        ''' </summary>
		Public Property EcoIndex() As Counter.CEcoIndex
			Get
				Return myEcoIndex
			End Get
			Set(ByVal Value As Counter.CEcoIndex)
				myEcoIndex = Value
			End Set
		End Property


#End Region

#Region "Methods"
        ''' <summary>
        ''' copy
        ''' </summary>
        Public Function Copy() As CDeviceCounterInfo
            ' The new instance first builds its own default sub-objects from the field
            ' initializers. The assignments below then replace each one with a copy of this
            ' instance's object.
            Dim CopydeviceCounterInfoObj As New CDeviceCounterInfo
            With CopydeviceCounterInfoObj
                ' Each sub-object is cloned through its own Copy method rather than by assigning
                ' the reference.
                .TotalCounterInfoList = Me.TotalCounterInfoList.Copy
                .PaperSheetInfo = Me.PaperSheetInfo.Copy
                .CopyCounterInfoList = Me.CopyCounterInfoList.Copy
                .PrintCounterInfoList = Me.PrintCounterInfoList.Copy
                .ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy
                .DetailCounterInfo = Me.DetailCounterInfo.Copy
				.EcoIndex = Me.EcoIndex.Copy
			End With
            Return CopydeviceCounterInfoObj
        End Function
        ''' <summary>
        ''' equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean
            ' objInfo must not be Nothing, since each check reads a member of it.
            With objInfo
                ' Checks follow the same order as Copy. The first sub-object that differs returns
                ' False, and the later comparisons are skipped.
                If Not Me.TotalCounterInfoList.Equals(.TotalCounterInfoList) Then
                    Return False
                End If
                If Not Me.PaperSheetInfo.Equals(.PaperSheetInfo) Then
                    Return False
                End If
                If Not Me.CopyCounterInfoList.Equals(.CopyCounterInfoList) Then
                    Return False
                End If
                If Not Me.PrintCounterInfoList.Equals(.PrintCounterInfoList) Then
                    Return False
                End If
                If Not Me.ScanFaxCounterInfoList.Equals(.ScanFaxCounterInfoList) Then
                    Return False
                End If
                If Not Me.DetailCounterInfo.Equals(.DetailCounterInfo) Then
                    Return False
                End If
                ' EcoIndex is the last check. Reaching the Return below means all seven
                ' sub-objects compared equal.
                If Not Me.EcoIndex.Equals(.EcoIndex) Then
                    Return False
                End If

            End With
            Return True
        End Function

#End Region

    End Class
End Namespace
