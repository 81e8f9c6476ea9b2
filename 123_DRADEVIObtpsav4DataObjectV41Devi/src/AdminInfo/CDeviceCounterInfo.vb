' Groups a device's counter data into five parts: total, copy, print and scan/fax counter lists,
' plus a detail counter object, serialized under the AdminInfo XML namespace. The constructor
' creates every part. Copy builds a new instance from each part's own Copy. Equals checks the
' parts in a fixed order and stops at the first difference. Both methods dereference each part, so
' every property must hold an object when they are called.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Counter
Namespace AdminInfo
    '
    ' DeviceCounterInfoオブジェクト
    '
    <XmlType(Namespace:="DataObjectV41.Device.AdminInfo")> _
    Public Class CDeviceCounterInfo
        ''' <summary>
        ''' Each field is set by the constructor and replaced only through its property setter,
        ''' which stores the given reference without copying it. Assigning a list that another
        ''' object also holds makes both see later changes to it.
        ''' </summary>
        Private myTotalCounterInfoList As CTotalCounterInfoList
        Private myCopyCounterInfoList As CCopyCounterInfoList
        Private myPrintCounterInfoList As CPrintCounterInfoList
        Private myScanFaxCounterInfoList As CScanFaxCounterInfoList

        Private myDetailCounterInfo As CDetailCounterInfo

        Public Property TotalCounterInfoList() As CTotalCounterInfoList
            Get
                Return myTotalCounterInfoList
            End Get
            Set(ByVal value As CTotalCounterInfoList)
                myTotalCounterInfoList = value
            End Set
        End Property
        Public Property CopyCounterInfoList() As CCopyCounterInfoList
            Get
                Return myCopyCounterInfoList
            End Get
            Set(ByVal value As CCopyCounterInfoList)
                myCopyCounterInfoList = value
            End Set
        End Property
        Public Property PrintCounterInfoList() As CPrintCounterInfoList
            Get
                Return myPrintCounterInfoList
            End Get
            Set(ByVal value As CPrintCounterInfoList)
                myPrintCounterInfoList = value
            End Set
        End Property
        Public Property ScanFaxCounterInfoList() As CScanFaxCounterInfoList
            Get
                Return myScanFaxCounterInfoList
            End Get
            Set(ByVal value As CScanFaxCounterInfoList)
                myScanFaxCounterInfoList = value
            End Set
        End Property
        Public Property DetailCounterInfo() As CDetailCounterInfo
            Get
                Return myDetailCounterInfo
            End Get
            Set(ByVal value As CDetailCounterInfo)
                myDetailCounterInfo = value
            End Set
        End Property

        Public Sub New()
            myTotalCounterInfoList = New CTotalCounterInfoList
            myCopyCounterInfoList = New CCopyCounterInfoList
            myPrintCounterInfoList = New CPrintCounterInfoList
            myScanFaxCounterInfoList = New CScanFaxCounterInfoList
            ' Creating every part up front lets Copy and Equals call into them on a freshly
            ' constructed instance.
            myDetailCounterInfo = New CDetailCounterInfo
        End Sub

        ''' <summary>
        ''' オブジェクト間COPY
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>コピー先ｵﾌﾞｼﾞｪｸﾄ生成</remarks>
        Public Function Copy() As CDeviceCounterInfo
            Dim objInfo As New CDeviceCounterInfo
            With objInfo
                ' Each part is copied through its own Copy, so the result shares none of these
                ' objects with the source.
                .TotalCounterInfoList = Me.TotalCounterInfoList.Copy
                .CopyCounterInfoList = Me.CopyCounterInfoList.Copy
                .PrintCounterInfoList = Me.PrintCounterInfoList.Copy
                .ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy
                .DetailCounterInfo = Me.DetailCounterInfo.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' オブジェクトの比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True/False:一致/不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean
            With objInfo
                ' Comparison order is total, copy, print, scan/fax, then detail. objInfo must be
                ' non-Nothing, and each part's own Equals decides how its contents are matched,
                ' for the lists including their item order.
                If Me.TotalCounterInfoList.Equals(.TotalCounterInfoList) = False Then
                    Return False
                End If
                If Me.CopyCounterInfoList.Equals(.CopyCounterInfoList) = False Then
                    Return False
                End If
                If Me.PrintCounterInfoList.Equals(.PrintCounterInfoList) = False Then
                    Return False
                End If
                If Me.ScanFaxCounterInfoList.Equals(.ScanFaxCounterInfoList) = False Then
                    Return False
                End If
                If Me.DetailCounterInfo.Equals(.DetailCounterInfo) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
