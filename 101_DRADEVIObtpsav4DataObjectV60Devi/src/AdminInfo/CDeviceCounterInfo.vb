' Groups a device's counter data into one object serialised in the XML namespace
' DataObjectV60.Device.AdminInfo: total, copy, print and scan/fax counter lists, a
' CDetailCounterInfo and a CEcoIndex. Every member is created by its field initializer, so a fresh
' instance has no Nothing members. Copy builds a new instance and replaces each member with that
' member's own Copy. Equals asks each member in turn and stops at the first that differs. The
' properties carry no access keyword, which makes them Public, so the serialiser reads and writes
' all six.
Imports System.Xml.Serialization

Namespace AdminInfo
    <XmlType(Namespace:="DataObjectV60.Device.AdminInfo")> Public Class CDeviceCounterInfo
        ''' <summary>
        ''' This member is created at declaration, like the other five, so Copy and Equals can call
        ''' into it on a new instance; the setters accept Nothing, after which those calls cannot
        ''' reach that member.
        ''' </summary>
        Private myTotalCounterInfoList As New Device.AdminInfo.Counter.CTotalCounterInfoList
        Property TotalCounterInfoList() As Device.AdminInfo.Counter.CTotalCounterInfoList
            Get
                Return myTotalCounterInfoList
            End Get
            Set(ByVal Value As Device.AdminInfo.Counter.CTotalCounterInfoList)
                myTotalCounterInfoList = Value
            End Set
        End Property

        Private myCopyCounterInfoList As New Device.AdminInfo.Counter.CCopyCounterInfoList
        Property CopyCounterInfoList() As Device.AdminInfo.Counter.CCopyCounterInfoList
            Get
                Return myCopyCounterInfoList
            End Get
            Set(ByVal Value As Device.AdminInfo.Counter.CCopyCounterInfoList)
                myCopyCounterInfoList = Value
            End Set
        End Property

        Private myPrintCounterInfoList As New Device.AdminInfo.Counter.CPrintCounterInfoList
        Property PrintCounterInfoList() As Device.AdminInfo.Counter.CPrintCounterInfoList
            Get
                Return myPrintCounterInfoList
            End Get
            Set(ByVal Value As Device.AdminInfo.Counter.CPrintCounterInfoList)
                myPrintCounterInfoList = Value
            End Set
        End Property

        Private myScanFaxCounterInfoList As New Device.AdminInfo.Counter.CScanFaxCounterInfoList
        Property ScanFaxCounterInfoList() As Device.AdminInfo.Counter.CScanFaxCounterInfoList
            Get
                Return myScanFaxCounterInfoList
            End Get
            Set(ByVal Value As Device.AdminInfo.Counter.CScanFaxCounterInfoList)
                myScanFaxCounterInfoList = Value
            End Set
        End Property

        Private myDetailCounterInfo As New Device.AdminInfo.Counter.CDetailCounterInfo
        Property DetailCounterInfo() As Device.AdminInfo.Counter.CDetailCounterInfo
            Get
                Return myDetailCounterInfo
            End Get
            Set(ByVal Value As Device.AdminInfo.Counter.CDetailCounterInfo)
                myDetailCounterInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' EcoIndex is a single object rather than a list, but it is copied and compared the same
        ''' way as the lists.
        ''' </summary>
        Private myEcoIndex As New Device.AdminInfo.Counter.CEcoIndex
        Property EcoIndex() As Device.AdminInfo.Counter.CEcoIndex
            Get
                Return myEcoIndex
            End Get
            Set(ByVal Value As Device.AdminInfo.Counter.CEcoIndex)
                myEcoIndex = Value
            End Set
        End Property

        Public Sub New()
        End Sub

#Region "Utility"
        ' Simply copy the instance.
        Public Function Copy() As CDeviceCounterInfo
            ' The new instance first builds six empty members through its initializers; the With
            ' block then replaces each with a copy of this instance's member.
            Dim objInfo As New CDeviceCounterInfo

            With objInfo
                .TotalCounterInfoList = Me.TotalCounterInfoList.Copy
                .CopyCounterInfoList = Me.CopyCounterInfoList.Copy
                .PrintCounterInfoList = Me.PrintCounterInfoList.Copy
                .ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy
                .DetailCounterInfo = Me.DetailCounterInfo.Copy
                .EcoIndex = Me.EcoIndex.Copy
            End With

            Return objInfo
        End Function

        ' Check the equality of the instance.
        Public Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean
            ' Members are compared in declaration order, and the first mismatch returns False
            ' without checking the rest; objInfo must not be Nothing.
            With objInfo
                If Me.TotalCounterInfoList.Equals(.TotalCounterInfoList) = False Then Return False
                If Me.CopyCounterInfoList.Equals(.CopyCounterInfoList) = False Then Return False
                If Me.PrintCounterInfoList.Equals(.PrintCounterInfoList) = False Then Return False
                If Me.ScanFaxCounterInfoList.Equals(.ScanFaxCounterInfoList) = False Then Return False
                If Me.DetailCounterInfo.Equals(.DetailCounterInfo) = False Then Return False
                If Me.EcoIndex.Equals(.EcoIndex) = False Then Return False
            End With

            Return True          ' agree
        End Function

#End Region

    End Class
End Namespace
