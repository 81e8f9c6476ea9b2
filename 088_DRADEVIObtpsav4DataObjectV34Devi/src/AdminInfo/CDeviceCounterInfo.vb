' Gathers a device's counter data into one object made of four counter lists and one detail
' counter object, serialized in the XML namespace DataObjectV34.Device.AdminInfo. The constructor
' creates every child, so a new instance is never missing one. Copy builds a deep copy by calling
' each child's own Copy. The typed Equals compares the children one by one through their own
' Equals and stops at the first difference. Both methods expect all five children and the argument
' to be set.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminInfo.Counter

Namespace AdminInfo
    <System.Xml.Serialization.XmlType(NameSpace:="DataObjectV34.Device.AdminInfo")> _
    Public Class CDeviceCounterInfo

#Region "Variable declaration"
        ''' <summary>
        ''' total counter info
        ''' </summary>
        Private myTotalCounterInfoList As CTotalCounterInfoList

        ''' <summary>
        ''' copy counter info
        ''' </summary>
        Private myCopyCounterInfoList As CCopyCounterInfoList

        ''' <summary>
        ''' print counter info
        ''' </summary>
        Private myPrintCounterInfoList As CPrintCounterInfoList

        ''' <summary>
        ''' scan fax counter info
        ''' </summary>
        Private myScanFaxCounterInfoList As CScanFaxCounterInfoList

        ''' <summary>
        ''' detail counter
        ''' </summary>
        Private myDetailCounterInfo As CDetailCounterInfo
#End Region

#Region "public property"
        ''' <summary>
        ''' property TotalCounterInfoList
        ''' </summary>
        Public Property TotalCounterInfoList() As CTotalCounterInfoList
            Get
                Return myTotalCounterInfoList
            End Get
            Set(ByVal Value As CTotalCounterInfoList)
                myTotalCounterInfoList = Value
            End Set
        End Property

        ''' <summary>
        ''' property CopyCounterInfoList
        ''' </summary>
        Public Property CopyCounterInfoList() As CCopyCounterInfoList
            Get
                Return myCopyCounterInfoList
            End Get
            Set(ByVal Value As CCopyCounterInfoList)
                myCopyCounterInfoList = Value
            End Set
        End Property

        ''' <summary>
        ''' property PrintCounterInfoList
        ''' </summary>
        Public Property PrintCounterInfoList() As CPrintCounterInfoList
            Get
                Return myPrintCounterInfoList
            End Get
            Set(ByVal Value As CPrintCounterInfoList)
                myPrintCounterInfoList = Value
            End Set
        End Property

        ''' <summary>
        ''' property ScanFaxCounterInfoList
        ''' </summary>
        Public Property ScanFaxCounterInfoList() As CScanFaxCounterInfoList
            Get
                Return myScanFaxCounterInfoList
            End Get
            Set(ByVal Value As CScanFaxCounterInfoList)
                myScanFaxCounterInfoList = Value
            End Set
        End Property

        ''' <summary>
        ''' property DetailCounterInfo
        ''' </summary>
        Public Property DetailCounterInfo() As CDetailCounterInfo
            Get
                Return myDetailCounterInfo
            End Get
            Set(ByVal Value As CDetailCounterInfo)
                myDetailCounterInfo = Value
            End Set
        End Property
#End Region

#Region "constructor"
        ''' <summary>
        ''' 初期化
        ''' </summary>
        Sub New()
            ' Creating every child here lets Copy and Equals call into them without checks. A
            ' setter given Nothing breaks this, and the next Copy or Equals then raises
            ' NullReferenceException.
            myTotalCounterInfoList = New CTotalCounterInfoList
            myCopyCounterInfoList = New CCopyCounterInfoList
            myPrintCounterInfoList = New CPrintCounterInfoList
            myScanFaxCounterInfoList = New CScanFaxCounterInfoList
            myDetailCounterInfo = New CDetailCounterInfo
        End Sub
#End Region

#Region "public function"
        ''' <summary>
        ''' copy
        ''' </summary>
        Public Function Copy() As CDeviceCounterInfo

            Dim objInfo As CDeviceCounterInfo = Nothing
            ' The new instance starts with its own fresh children, which are then replaced by
            ' copies of this instance's children.
            objInfo = New CDeviceCounterInfo
            With objInfo
                ' Each child is copied through its own Copy, so the result shares no child object
                ' with this instance.
                .TotalCounterInfoList = Me.TotalCounterInfoList.Copy
                .CopyCounterInfoList = Me.CopyCounterInfoList.Copy
                .PrintCounterInfoList = Me.PrintCounterInfoList.Copy
                .ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy
                .DetailCounterInfo = Me.DetailCounterInfo.Copy
            End With
            Copy = objInfo
        End Function

        ''' <summary>
        ''' equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean

            ' This is Overloads, not Overrides, so Object.Equals(Object) keeps reference equality
            ' and this method runs only when the argument is typed CDeviceCounterInfo. A Nothing
            ' argument raises NullReferenceException at the first member read.
            With objInfo
                ' Children are checked in declaration order, each through the child type's own
                ' Equals, and the first mismatch returns False.
                If Not Me.TotalCounterInfoList.Equals(.TotalCounterInfoList) Then Return False
                If Not Me.CopyCounterInfoList.Equals(.CopyCounterInfoList) Then Return False
                If Not Me.PrintCounterInfoList.Equals(.PrintCounterInfoList) Then Return False
                If Not Me.ScanFaxCounterInfoList.Equals(.ScanFaxCounterInfoList) Then Return False
                If Not Me.DetailCounterInfo.Equals(.DetailCounterInfo) Then Return False
            End With

            Return True
        End Function
#End Region

    End Class

End Namespace
