' Stores one mode counter as Type and Count text, both starting empty so a new record compares
' without a null check. Copy returns an independent record with the same values, and equals
' compares Type and then Count ordinally, stopping at the first difference.
Imports System
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
<Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo.Counter.Parameter")> _
Public Class CModeCounterInfo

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
    Public Function Copy() As CModeCounterInfo
        Dim objCopy As New CModeCounterInfo
        With objCopy
            .Type = Type
            .Count = Count
        End With
        Return objCopy
    End Function
#End Region

#Region " Equals method "
    ''' <summary>
    ''' Throws NullReferenceException when objInfo is Nothing or when Me's Type or Count has been
    ''' set to Nothing; "Copy" and "copy" are unequal Types.
    ''' </summary>
    Public Overloads Function equals(ByVal objInfo As CModeCounterInfo) As Boolean
        With objInfo
            If Not Me.Type.Equals(.Type) Then Return False
            If Not Me.Count.Equals(.Count) Then Return False
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
