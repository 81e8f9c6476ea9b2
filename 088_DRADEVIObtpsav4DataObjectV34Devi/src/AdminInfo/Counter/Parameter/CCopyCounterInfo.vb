' Holds one copy counter entry as a Type string and a Count string for XML serialization.
' CCopyCounterInfoList copies and compares its items through this class's Copy and typed Equals,
' and its GetByType matches Type against ETotalCopyCounterType member names.
Namespace AdminInfo.Counter.Parameter

  ''' <summary>
  ''' Các thông tin tổng số in của copy
  ''' </summary>
  <System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.AdminInfo.Counter.Parameter")> _
Public Class CCopyCounterInfo

#Region "Properties"

#Region "Thông tin về phân loại"


    ''' <summary>
    ''' Must equal an ETotalCopyCounterType member name, such as "BwTotal", exactly and with the
    ''' same case for the list's GetByType to find it.
    ''' </summary>
    Private myType As String = ""
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property

#End Region

#Region "Số lượng theo phân loại"


    ''' <summary>
    ''' Text that the list's GetByType converts with Convert.ToInt64, so it must hold an integer for
    ''' that lookup.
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
    ''' Tạo mới đối tượng CCopyCounterInfo 
    ''' </summary>
    Public Sub New()

    End Sub

#End Region

#Region "Public Method"

    ''' <summary>
    ''' Copy đối tượng
    ''' </summary>
    Public Function Copy() As CCopyCounterInfo
        Dim objInfo As CCopyCounterInfo = New CCopyCounterInfo

        With objInfo
            ' Both values are immutable strings, so the copy is independent.
            .Type = Me.Type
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
    Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean

        ' A Nothing argument throws; Type is compared before Count, ordinally and
        ' case-sensitively.
        With objInfo

            If Not Me.Type.Equals(.Type) Then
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
