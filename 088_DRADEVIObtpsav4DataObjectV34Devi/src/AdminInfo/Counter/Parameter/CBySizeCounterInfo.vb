' Holds one by-size counter entry as four strings for XML serialization inside
' CBySizeCounterInfoList: an index, a size code, a paper type and a count. Copy duplicates the
' four fields, and the typed Equals compares them in order. The list's Copy and Equals call these
' methods item by item.
Namespace AdminInfo.Counter.Parameter
  ''' <summary>
  ''' Các thông tin tổng số in chi tiết phân theo kích thước
  ''' </summary>
  <System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.AdminInfo.Counter.Parameter")> _
  Public Class CBySizeCounterInfo

#Region "Properties"

#Region "Thông tin về stt"
    ''' <summary>
    ''' Stored as free text; nothing here keeps it unique or in step with the item's position in the
    ''' list.
    ''' </summary>
    Private myIndex As String = ""
    Public Property Index() As String
      Get
        Return myIndex
      End Get
      Set(ByVal Value As String)
        myIndex = Value
      End Set
    End Property
#End Region

    ''' <summary>
    ''' CBySizeCounterInfoList.GetByType matches this field, not PaperType, against EComSizeCode
    ''' member names such as "A4".
    ''' </summary>
    Private mySizeCode As String = ""
    Public Property SizeCode() As String
      Get
        Return mySizeCode
      End Get
      Set(ByVal Value As String)
        mySizeCode = Value
      End Set
    End Property

#Region "Thông tin về khổ giấy"

    Private myPaperType As String = ""
    Public Property PaperType() As String
      Get
        Return myPaperType
      End Get
      Set(ByVal Value As String)
        myPaperType = Value
      End Set
    End Property

#End Region

#Region "Số lượng theo khổ giấy"


    ''' <summary>
    ''' Kept as a string; GetByType converts it with Convert.ToInt64, so it must hold an integer for
    ''' that lookup to succeed.
    ''' </summary>
    Private myCount As String = ""
    Public Property Count() As String
      Get
        Return myCount
      End Get
      Set(ByVal Value As String)
        myCount = Value
      End Set
    End Property

#End Region

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Tạo mới đối tượng CBySizeCounterInfo 
    ''' </summary>
    Public Sub New()

    End Sub

#End Region

#Region "Public Method"

    ''' <summary>
    ''' Copy đối tượng
    ''' </summary>
    Public Function Copy() As CBySizeCounterInfo
      Dim objInfo As CBySizeCounterInfo = New CBySizeCounterInfo

      ' Copies all four fields; a new field must be added here and in Equals to be carried over
      ' and compared.
      With objInfo
        .Index = Me.Index
        .SizeCode = Me.SizeCode        
        .PaperType = Me.PaperType
        .Count = Me.Count

      End With

      Copy = objInfo

    End Function

#End Region

#Region "overloads Function"

    ''' <summary>
    ''' comparision object
    ''' </summary>
    ''' <param name="objInfo">compare objects</param>
    ''' <returns>True | False</returns>
    Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean

      ' A Nothing argument throws NullReferenceException; comparisons are ordinal and
      ' case-sensitive, in field order.
      With objInfo

        If Not Me.Index.Equals(.Index) Then
          Return False
        End If

        If Not Me.SizeCode.Equals(.SizeCode) Then
          Return False
        End If       

        If Not Me.PaperType.Equals(.PaperType) Then
          Return False
        End If

        If Not Me.Count.Equals(.Count) Then
          Return False
        End If

        Return True
      End With

    End Function

#End Region

  End Class
End Namespace
