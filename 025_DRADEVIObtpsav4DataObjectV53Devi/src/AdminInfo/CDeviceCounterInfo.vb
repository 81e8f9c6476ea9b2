' Groups a device's counter data into six parts, each created up front. Four are the Total, Copy,
' Print and ScanFax counter lists, and two are single objects, DetailCounterInfo and EcoIndex.
' Copy asks every part for its own Copy, and Equals asks every part for its own Equals, both in
' the same fixed order. Equals returns False at the first part that differs and does not look at
' the rest.
Imports System.Xml.Serialization

Namespace AdminInfo

    ''' <summary>
    ''' CDeviceCounterInfo
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV53.Device.AdminInfo")> _
    Public Class CDeviceCounterInfo

        ''' <summary>Gets or sets</summary>
        ''' <remarks></remarks>
        Private myTotalCounterInfoList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Counter.CTotalCounterInfoList
        Public Property TotalCounterInfoList() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Counter.CTotalCounterInfoList
            Get
                Return myTotalCounterInfoList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Counter.CTotalCounterInfoList)
                ' The setter keeps the given reference without copying it, so the caller and this
                ' object share the list afterwards.
                myTotalCounterInfoList = value
            End Set
        End Property

        ''' <summary>Gets or sets</summary>
        ''' <remarks></remarks>
        Private myCopyCounterInfoList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Counter.CCopyCounterInfoList
        ''' <summary>
        ''' Each of the six fields follows the same pattern: an eager New, a getter that returns the
        ''' stored object and a setter that stores the reference.
        ''' </summary>
        Public Property CopyCounterInfoList() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Counter.CCopyCounterInfoList
            Get
                Return myCopyCounterInfoList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Counter.CCopyCounterInfoList)
                myCopyCounterInfoList = value
            End Set
        End Property

        ''' <summary>Gets or sets</summary>
        ''' <remarks></remarks>
        Private myPrintCounterInfoList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Counter.CPrintCounterInfoList
        Public Property PrintCounterInfoList() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Counter.CPrintCounterInfoList
            Get
                Return myPrintCounterInfoList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Counter.CPrintCounterInfoList)
                myPrintCounterInfoList = value
            End Set
        End Property

        ''' <summary>Gets or sets</summary>
        ''' <remarks></remarks>
        Private myScanFaxCounterInfoList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Counter.CScanFaxCounterInfoList
        Public Property ScanFaxCounterInfoList() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Counter.CScanFaxCounterInfoList
            Get
                Return myScanFaxCounterInfoList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Counter.CScanFaxCounterInfoList)
                myScanFaxCounterInfoList = value
            End Set
        End Property

        ''' <summary>Gets or sets</summary>
        ''' <remarks></remarks>
        Private myDetailCounterInfo As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Counter.CDetailCounterInfo
        Public Property DetailCounterInfo() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Counter.CDetailCounterInfo
            Get
                Return myDetailCounterInfo
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Counter.CDetailCounterInfo)
                myDetailCounterInfo = value
            End Set
        End Property

        ''' <summary>Gets or sets</summary>
        ''' <remarks></remarks>
        Private myEcoIndex As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Counter.CEcoIndex
        Public Property EcoIndex() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Counter.CEcoIndex
            Get
                Return myEcoIndex
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Counter.CEcoIndex)
                myEcoIndex = value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを作成する。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceCounterInfo
            'copy
            Dim myData As New CDeviceCounterInfo

            ' Each part is replaced by the object its own Copy returns rather than by the same
            ' reference. As a result, the copy does not hold this instance's part objects.
            With myData
                ' Overwrites the empty list that the new instance created in its field
                ' initializer.
                .TotalCounterInfoList = TotalCounterInfoList.Copy
                .CopyCounterInfoList = CopyCounterInfoList.Copy
                .PrintCounterInfoList = PrintCounterInfoList.Copy
                .ScanFaxCounterInfoList = ScanFaxCounterInfoList.Copy
                .DetailCounterInfo = DetailCounterInfo.Copy
                ' EcoIndex and DetailCounterInfo are single objects, not lists, yet they go
                ' through the same Copy call pattern.
                .EcoIndex = EcoIndex.Copy
            End With

            Return myData

        End Function

        ''' <summary>
        ''' 比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:同じ False:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean

            ' Each part's Equals is called on this side with the other side's part as the
            ' argument. A Nothing part on this side raises an exception, and a Nothing on the
            ' other side is left to that part's Equals. Passing Nothing as objInfo raises an
            ' exception at the first member access.
            With objInfo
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
                ' EcoIndex is compared last, so it decides the result only when the five parts
                ' before it already match.
                If Not EcoIndex.Equals(.EcoIndex) Then
                    Return False
                End If
            End With

            ' Reached only when all six parts report equal.
            Return True

        End Function

    End Class
End Namespace
