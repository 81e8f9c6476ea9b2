' Holds one scan or fax counter entry as Type and Count strings, both initialized empty. It is
' serializable by XmlSerializer, and its Copy and Equals handle the two fields in the same order.
' Type is the key the owning list's GetByType matches.
Namespace AdminInfo.Counter.Parameter
#Region " CScanFaxCounterInfo "
''' <summary>
''' Class:CScanFaxCounterInfo
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.AdminInfo.Counter.Parameter")> _
Public Class CScanFaxCounterInfo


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
    ''' Kept public and parameterless so XmlSerializer can instantiate the entry.
    ''' </summary>
    Public Sub New()
    End Sub


    ' メソッド
    Public Function Copy() As CScanFaxCounterInfo
        Dim objTo As New CScanFaxCounterInfo
        With objTo
            .Type = Me.Type
            .Count = Me.Count
        End With
        Return objTo
    End Function
    ''' <summary>
    ''' Type is compared before Count using ordinal String.Equals; objInfo must not be Nothing,
    ''' since its members are read directly.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean
        With objInfo
            If Me.Type.Equals(.Type) = False Then Return False
            If Me.Count.Equals(.Count) = False Then Return False
        End With
        Return True
    End Function

End Class
#End Region
End Namespace
