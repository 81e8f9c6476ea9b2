' Holds one mode counter entry as a Type string and a Count string for XML serialization. Copy
' duplicates both fields, and the typed Equals compares Type and then Count, stopping at the first
' difference.
Namespace AdminInfo.Counter.Parameter

  ''' <summary>
  ''' Thông tin counter in màu/đen trắng
  ''' </summary>
  <System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.AdminInfo.Counter.Parameter")> _
Public Class CModeCounterInfo

#Region "Properties"

#Region "Thông tin về phân loại"


    ''' <summary>
    ''' Free text; this class places no limit on which type names it accepts.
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
    ''' Kept as a string, so no numeric range or format is enforced here.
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
    ''' Tạo mới đối tượng CModeCounterInfo 
    ''' </summary>
    Public Sub New()

    End Sub

#End Region

#Region "Public Method"

    ''' <summary>
    ''' Copy đối tượng
    ''' </summary>
    Public Function Copy() As CModeCounterInfo
        ' Both values are immutable strings, so the new object is fully independent of this one.
        Dim objInfo As CModeCounterInfo = New CModeCounterInfo

        With objInfo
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
    Public Overloads Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean

        ' A Nothing argument throws NullReferenceException; comparison is ordinal and
        ' case-sensitive.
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
