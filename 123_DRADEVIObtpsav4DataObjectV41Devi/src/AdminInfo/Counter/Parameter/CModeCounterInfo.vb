' Holds one mode counter entry as Type and Count strings that default to empty. XmlSerializer can
' create it through the parameterless constructor, Copy builds a separate instance with the same
' values, and Equals compares both strings in order.
Namespace AdminInfo.Counter.Parameter
#Region " CModeCounterInfo "
''' <summary>
''' Class:CModeCounterInfo
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.AdminInfo.Counter.Parameter")> _
Public Class CModeCounterInfo


    Private myType As String = ""
    Private myCount As String = ""


    ' プロパティ
    Public Property Type() As String
        Get
            Return Me.myType
        End Get
        Set(ByVal Value As String)
            Me.myType = Value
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


    Public Sub New()
    End Sub


    ' メソッド
    Public Function Copy() As CModeCounterInfo
        Dim objTo As New CModeCounterInfo
        With objTo
            .Type = Me.Type
            .Count = Me.Count
        End With
        Return objTo
    End Function
    ''' <summary>
    ''' The comparison is ordinal and case-sensitive, so "10" and " 10" differ; objInfo must not be
    ''' Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean
        With objInfo
            If Me.Type.Equals(.Type) = False Then Return False
            If Me.Count.Equals(.Count) = False Then Return False
        End With
        Return True
    End Function

End Class
#End Region
End Namespace
