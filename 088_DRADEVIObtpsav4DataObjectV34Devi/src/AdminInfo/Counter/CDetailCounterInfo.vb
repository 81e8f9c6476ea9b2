' Groups two counter lists for a device, one by paper size and one by mode, into a single
' XML-serializable object. Copy duplicates both lists through their own Copy methods. Equals
' delegates to each list's Equals, and returns False as soon as the first list differs.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminInfo.Counter.Parameter
Namespace AdminInfo.Counter

  ''' <summary>
  ''' Các thông tin counter chi tiết
  ''' </summary>
  <System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.AdminInfo.Counter")> _
Public Class CDetailCounterInfo

#Region "Property"

#Region "Thông tin về tổng số các thông tin in phân theo kích thước (BySizeTotalPrintCounterInfoList)"

    ''' <summary>
    ''' Created at construction, so a new object serializes and compares with empty lists instead of
    ''' failing on Nothing.
    ''' </summary>
    Private myBySizeCounterInfoList As CBySizeCounterInfoList = New CBySizeCounterInfoList()
    Public Property BySizeCounterInfoList() As CBySizeCounterInfoList
        Get
            Return myBySizeCounterInfoList
        End Get
        Set(ByVal Value As CBySizeCounterInfoList)
            myBySizeCounterInfoList = Value
        End Set
    End Property

#End Region

#Region "Tổng số các thông tin chi tiết in màu/đen trắng (PrintCounter)"

    Private myModeCounterInfoList As CModeCounterInfoList = New CModeCounterInfoList
    Public Property ModeCounterInfoList() As CModeCounterInfoList
        Get
            Return myModeCounterInfoList
        End Get
        Set(ByVal Value As CModeCounterInfoList)
            myModeCounterInfoList = Value
        End Set
    End Property

#End Region

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Tạo mới đối tượng
    ''' </summary>
    Public Sub New()

    End Sub

#End Region

#Region "Public Method"

    ''' <summary>
    ''' Copy đối tượng
    ''' </summary>
    Public Function Copy() As CDetailCounterInfo
        Dim CDetailCounterInfoCopy As CDetailCounterInfo = New CDetailCounterInfo

        With CDetailCounterInfoCopy
            ' Calls the list's own Copy, which copies each item in turn, so the result does not
            ' share the list or its items with this object.
            .BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy()
            .ModeCounterInfoList = Me.ModeCounterInfoList.Copy()
        End With

        Copy = CDetailCounterInfoCopy
    End Function
#End Region

#Region "overloads Function"

    ''' <summary>
    ''' comparision object
    ''' </summary>
    ''' <param name="objInfo">compare objects</param>
    ''' <returns>True | False</returns>
    Public Overloads Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean

        ' A Nothing argument throws NullReferenceException at the first member access.
        With objInfo

            ' The by-size list's Equals returns False for a Nothing argument, so a missing list on
            ' the other object gives False, but a Nothing list on this object throws here.
            If Not Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) Then
                Return False
            End If

            If Not Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) Then
                Return False
            End If

            Return True
        End With

    End Function

#End Region

End Class
End Namespace
