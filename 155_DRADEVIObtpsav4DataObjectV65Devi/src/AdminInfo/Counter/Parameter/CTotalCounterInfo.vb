' Holds one total-counter entry: Type text, which CTotalCounterInfoList.GetByType matches against
' an ETotalCounterType2 member name, and Count text, which it converts with Convert.ToInt64. Both
' start empty. Copy and equals work field by field on the two strings.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.Utility

Namespace AdminInfo.Counter.Parameter
<Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo.Counter.Parameter")> _
Public Class CTotalCounterInfo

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
    Public Function Copy() As CTotalCounterInfo
        Dim objCopy As New CTotalCounterInfo
        With objCopy
            .Type = Type
            .Count = Count
        End With
        Return objCopy
    End Function
#End Region

#Region " Equals method "
    ''' <summary>
    ''' Case-sensitive ordinal comparison, so "total" does not equal "Total"; objInfo must not be
    ''' Nothing.
    ''' </summary>
    Public Overloads Function equals(ByVal objInfo As CTotalCounterInfo) As Boolean
        With objInfo
            If Not Me.Type.Equals(.Type) Then Return False
            If Not Me.Count.Equals(.Count) Then Return False
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
