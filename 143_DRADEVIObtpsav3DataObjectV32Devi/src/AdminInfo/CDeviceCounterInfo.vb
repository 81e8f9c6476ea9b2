' Groups five counter sections of a device's admin information (total, copy, print, scan/fax and
' detail counters) into one XML-serializable object. The constructor creates every section and the
' properties expose them. Copy and Equals walk the same five sections in the same order, calling
' each section's own Copy and Equals. Both methods assume all five references are set, so a
' section replaced with Nothing through a setter makes them throw.
Imports System.Xml.Serialization

Namespace AdminInfo

    ''' <summary>
    ''' Deviceノード children<Counter>ノード　構造体
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo")> _
    Public Class CDeviceCounterInfo
        Inherits Object

#Region "変数"

        ''' <summary>
        ''' Backing stores for the five sections; each is filled once by New and afterwards changes
        ''' only through its property setter.
        ''' </summary>
        Private myTotalCounterInfoList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.CTotalCounterInfoList
        Private myCopyCounterInfoList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.CCopyCounterInfoList
        Private myPrintCounterInfoList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.CPrintCounterInfoList
        Private myScanFaxCounterInfoList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.CScanFaxCounterInfoList
        Private myDetailCounterInfo As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.CDetailCounterInfo

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' Like every setter in this class, this stores the given reference as is, so the caller
        ''' and this object then share one section instance; use Copy when a separate one is needed.
        ''' </summary>
        Public Property TotalCounterInfoList() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.CTotalCounterInfoList
            Get
                Return myTotalCounterInfoList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.CTotalCounterInfoList)
                myTotalCounterInfoList = Value
            End Set
        End Property
        Public Property CopyCounterInfoList() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.CCopyCounterInfoList
            Get
                Return myCopyCounterInfoList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.CCopyCounterInfoList)
                myCopyCounterInfoList = Value
            End Set
        End Property
        Public Property PrintCounterInfoList() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.CPrintCounterInfoList
            Get
                Return myPrintCounterInfoList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.CPrintCounterInfoList)
                myPrintCounterInfoList = Value
            End Set
        End Property
        Public Property ScanFaxCounterInfoList() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.CScanFaxCounterInfoList
            Get
                Return myScanFaxCounterInfoList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.CScanFaxCounterInfoList)
                myScanFaxCounterInfoList = Value
            End Set
        End Property
        Public Property DetailCounterInfo() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.CDetailCounterInfo
            Get
                Return myDetailCounterInfo
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.CDetailCounterInfo)
                myDetailCounterInfo = Value
            End Set
        End Property


#End Region
#Region "Constructor"
        ''' <summary>
        ''' 初期化処理
        ''' </summary>
        Public Sub New()
            ' Every section is created here so that a new instance can be copied or compared at
            ' once; XmlSerializer also needs this public parameterless constructor.
            myTotalCounterInfoList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.CTotalCounterInfoList
            myCopyCounterInfoList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.CCopyCounterInfoList
            myPrintCounterInfoList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.CPrintCounterInfoList
            myScanFaxCounterInfoList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.CScanFaxCounterInfoList
            myDetailCounterInfo = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.CDetailCounterInfo
        End Sub
#End Region

#Region "IEqualable/IClone"

        ''' <summary>
        ''' Builds a new instance and overwrites each of its constructor-made sections with the
        ''' result of that section's Copy, instead of handing over the references held here.
        ''' </summary>
        Public Function Copy() As CDeviceCounterInfo

            Dim objInfo As New CDeviceCounterInfo

            With objInfo
                ' Each line calls Copy on a section of Me, so a section set to Nothing raises
                ' NullReferenceException here.
                .TotalCounterInfoList = Me.TotalCounterInfoList.Copy
                .CopyCounterInfoList = Me.CopyCounterInfoList.Copy
                .PrintCounterInfoList = Me.PrintCounterInfoList.Copy
                .ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy
                .DetailCounterInfo = Me.DetailCounterInfo.Copy
            End With

            Return objInfo
        End Function


        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean
            ' Compares section by section in declaration order and returns False at the first
            ' mismatch, so later sections are not visited. objInfo must not be Nothing, since
            ' reading .TotalCounterInfoList from it would throw. Each comparison uses Me's section
            ' as the receiver, so Me's sections must be non-Nothing too.
            With objInfo
                If Not Me.TotalCounterInfoList.Equals(.TotalCounterInfoList) Then
                    Return False
                ElseIf Not Me.CopyCounterInfoList.Equals(.CopyCounterInfoList) Then
                    Return False
                ElseIf Not Me.PrintCounterInfoList.Equals(.PrintCounterInfoList) Then
                    Return False
                ElseIf Not Me.ScanFaxCounterInfoList.Equals(.ScanFaxCounterInfoList) Then
                    Return False
                ElseIf Not Me.DetailCounterInfo.Equals(.DetailCounterInfo) Then
                    Return False
                End If
            End With

            ' Reached only when all five section comparisons returned True.
            Return True
        End Function

#End Region

    End Class

End Namespace
