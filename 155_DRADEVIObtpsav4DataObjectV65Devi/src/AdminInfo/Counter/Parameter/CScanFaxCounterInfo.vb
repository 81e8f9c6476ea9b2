' Records one scan or fax counter as Type and Count text, each starting as an empty string. Copy
' yields a separate record with equal text, and equals compares the two fields in order with
' case-sensitive ordinal String.Equals.
Imports System
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
<Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo.Counter.Parameter")> _
Public Class CScanFaxCounterInfo

#Region " Member "
    Private myType As String
    Private myCount As String
#End Region

#Region " Property "
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property

    Public Property Count() As String
        Get
            Return myCount
        End Get
        Set(ByVal Value As String)
            myCount = Value
        End Set
    End Property

#End Region

#Region " Constructor "
    Public Sub New()
        myType = ""
        myCount = ""
    End Sub
#End Region

#Region " Copy Method "
    Public Function Copy() As CScanFaxCounterInfo
        Dim objCopy As New CScanFaxCounterInfo
        With objCopy
            .Type = Type
            .Count = Count
        End With
        Return objCopy
    End Function
#End Region

#Region " Equals method "
    ''' <summary>
    ''' With objInfo Nothing, the first property read throws; "7" and "007" in Count count as
    ''' different values.
    ''' </summary>
    Public Overloads Function equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean
        With objInfo
            If Not Me.Type.Equals(.Type) Then Return False
            If Not Me.Count.Equals(.Count) Then Return False
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
