' Holds one copy counter entry as a Type string and a Count string, both starting empty. It is
' serializable by XmlSerializer, copies by assigning both strings to a new instance, and compares
' both strings ordinally.
Namespace AdminInfo.Counter.Parameter
#Region " CCopyCounterInfo "
''' <summary>
''' Class:CCopyCounterInfo
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.AdminInfo.Counter.Parameter")> _
Public Class CCopyCounterInfo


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
    ''' This must stay public and parameterless so XmlSerializer can create the entry.
    ''' </summary>
    Public Sub New()
    End Sub


    ' メソッド
    Public Function Copy() As CCopyCounterInfo
        Dim objTo As New CCopyCounterInfo
        With objTo
            .Type = Me.Type
            .Count = Me.Count
        End With
        Return objTo
    End Function
    ''' <summary>
    ''' Type is checked first and Count second, and the first mismatch returns False. Neither
    ''' Me.Type nor Me.Count may be Nothing, and objInfo must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean
        With objInfo
            If Me.Type.Equals(.Type) = False Then Return False
            If Me.Count.Equals(.Count) = False Then Return False
        End With
        Return True
    End Function

End Class
#End Region
End Namespace
