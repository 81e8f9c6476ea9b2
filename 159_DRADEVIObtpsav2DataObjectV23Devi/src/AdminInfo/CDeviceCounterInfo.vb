' Aggregates a device's counters into one XML-serializable object: total, copy, print and scan/fax
' counter lists plus a detail counter object. The constructor creates each part, so none is
' Nothing after New or XML deserialization. Copy builds a new object and replaces each part with
' that part's own Copy. Equals compares part against part in a fixed order, returning False at the
' first mismatch. Unlike the address parameter classes, it has no SetDefault.
Namespace AdminInfo
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminInfo")> _
Public Class CDeviceCounterInfo

    ''' <summary>
    ''' Each field holds its part; setters take the given instance as it is, without copying, so the
    ''' caller and this object then share it.
    ''' </summary>
    Private myTotalCounterInfoList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter.CTotalCounterInfoList
    Private myCopyCounterInfoList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter.CCopyCounterInfoList
    Private myPrintCounterInfoList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter.CPrintCounterInfoList
    Private myScanFaxCounterInfoList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter.CScanFaxCounterInfoList
    Private myDetailCounterInfo As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter.CDetailCounterInfo

    Public Property TotalCounterInfoList() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter.CTotalCounterInfoList
        Get
            Return myTotalCounterInfoList
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter.CTotalCounterInfoList)
            myTotalCounterInfoList = value
        End Set
    End Property

    Public Property CopyCounterInfoList() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter.CCopyCounterInfoList
        Get
            Return myCopyCounterInfoList
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter.CCopyCounterInfoList)
            myCopyCounterInfoList = value
        End Set
    End Property

    Public Property PrintCounterInfoList() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter.CPrintCounterInfoList
        Get
            Return myPrintCounterInfoList
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter.CPrintCounterInfoList)
            myPrintCounterInfoList = value
        End Set
    End Property

    Public Property ScanFaxCounterInfoList() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter.CScanFaxCounterInfoList
        Get
            Return myScanFaxCounterInfoList
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter.CScanFaxCounterInfoList)
            myScanFaxCounterInfoList = value
        End Set
    End Property

    Public Property DetailCounterInfo() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter.CDetailCounterInfo
        Get
            Return myDetailCounterInfo
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter.CDetailCounterInfo)
            myDetailCounterInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Creating every part up front lets Copy and Equals dereference them without checks;
    ''' XmlSerializer also calls this constructor before filling in the elements it finds.
    ''' </summary>
    Public Sub New()
        myTotalCounterInfoList = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter.CTotalCounterInfoList()
        myCopyCounterInfoList = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter.CCopyCounterInfoList()
        myPrintCounterInfoList = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter.CPrintCounterInfoList()
        myScanFaxCounterInfoList = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter.CScanFaxCounterInfoList()
        myDetailCounterInfo = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter.CDetailCounterInfo()
    End Sub

    ''' <summary>
    ''' The new object's constructor first builds empty parts, which the assignments below then
    ''' replace with copies of this object's parts.
    ''' </summary>
    Public Function Copy() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.CDeviceCounterInfo
        Dim objNewInfo As New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.CDeviceCounterInfo
        With objNewInfo
            .TotalCounterInfoList = Me.TotalCounterInfoList.Copy()
            .CopyCounterInfoList = Me.CopyCounterInfoList.Copy()
            .PrintCounterInfoList = Me.PrintCounterInfoList.Copy()
            .ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy()
            .DetailCounterInfo = Me.DetailCounterInfo.Copy()
        End With
        Return objNewInfo
    End Function

    ''' <summary>
    ''' objInfo and this object's parts must not be Nothing. The check order only decides which
    ''' comparisons run before a mismatch ends them; for example, differing total counters return
    ''' False without looking at the other four parts.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.CDeviceCounterInfo) As Boolean
        With objInfo
            If Not Me.TotalCounterInfoList.Equals(.TotalCounterInfoList) Then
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
        End With

        Return True
    End Function
End Class
End Namespace
