' Holds one size-based counter entry made of an index, a size code, a paper type and a count, all
' kept as strings and serializable by XmlSerializer under the namespace on the type. Copy and
' Equals cover all four fields in the same order.
Namespace AdminInfo.Counter.Parameter
#Region " CBySizeCounterInfo "
''' <summary>
''' Class:CBySizeCounterInfo
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.AdminInfo.Counter.Parameter")> _
Public Class CBySizeCounterInfo


    ''' <summary>
    ''' Every field starts as an empty string, so Copy and Equals work on a default instance; note
    ''' that Convert.ToInt64 rejects an empty Count when the owning list's GetByType parses it.
    ''' </summary>
    Private myIndex As String = ""
    Private mySizeCode As String = ""
    Private myPaperType As String = ""
    Private myCount As String = ""


    ' プロパティ
    Public Property Index() As String
        Get
            Return Me.myIndex
        End Get
        Set(ByVal Value As String)
            Me.myIndex = Value
        End Set
    End Property
    Public Property SizeCode() As String
        Get
            Return Me.mySizeCode
        End Get
        Set(ByVal Value As String)
            Me.mySizeCode = Value
        End Set
    End Property
    Public Property PaperType() As String
        Get
            Return Me.myPaperType
        End Get
        Set(ByVal Value As String)
            Me.myPaperType = Value
        End Set
    End Property
    Public Property Count() As String
        Get
            Return Me.myCount
        End Get
        Set(ByVal Value As String)
            Me.myCount = Value
        End Set
    End Property


    ' コンストラクタ
    Public Sub New()
    End Sub


    ' メソッド
    Public Function Copy() As CBySizeCounterInfo
        Dim objTo As New CBySizeCounterInfo
        With objTo
            .Index = Me.Index
            .SizeCode = Me.SizeCode
            .PaperType = Me.PaperType
            .Count = Me.Count
        End With
        Return objTo
    End Function
    ''' <summary>
    ''' Each field is compared with the ordinal, case-sensitive String.Equals, and the first
    ''' mismatch returns False. This instance's fields must not be Nothing, and objInfo must not be
    ''' Nothing; a Nothing field on objInfo only yields False.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
        With objInfo
            If Me.Index.Equals(.Index) = False Then Return False
            If Me.SizeCode.Equals(.SizeCode) = False Then Return False
            If Me.PaperType.Equals(.PaperType) = False Then Return False
            If Me.Count.Equals(.Count) = False Then Return False
        End With
        Return True
    End Function

End Class
#End Region
End Namespace
