' Holds one print counter entry with Type and Count strings that default to empty. The owning
' list's GetByType matches Type against enum member names and parses Count as a 64-bit integer.
' Copy and Equals both cover the two fields.
Namespace AdminInfo.Counter.Parameter
#Region " CPrintCounterInfo "
''' <summary>
''' Class:CPrintCounterInfo
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.AdminInfo.Counter.Parameter")> _
Public Class CPrintCounterInfo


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


    ''' <summary>
    ''' XmlSerializer requires this public parameterless constructor to build entries while reading
    ''' XML.
    ''' </summary>
    Public Sub New()
    End Sub


    ' メソッド
    Public Function Copy() As CPrintCounterInfo
        Dim objTo As New CPrintCounterInfo
        With objTo
            .Type = Me.Type
            .Count = Me.Count
        End With
        Return objTo
    End Function
    ''' <summary>
    ''' Both strings must match exactly under ordinal, case-sensitive comparison; a Nothing field on
    ''' this instance or a Nothing objInfo throws.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean
        With objInfo
            If Me.Type.Equals(.Type) = False Then Return False
            If Me.Count.Equals(.Count) = False Then Return False
        End With
        Return True
    End Function

End Class
#End Region
End Namespace
