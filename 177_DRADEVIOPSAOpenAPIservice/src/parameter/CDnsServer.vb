Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

''' <summary>
''' Individual DNS server information
''' </summary>
Public Class CDNSServer

    ''' <summary>
    ''' Index of the object.
    ''' </summary>
    <XmlElement(ElementName:="Index", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Index As Integer

    ''' <summary>
    ''' Priority of DNS server
    ''' </summary>
    <XmlElement(ElementName:="Priority", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Priority As String

    ''' <summary>
    ''' Ip address of DNS server
    ''' </summary>
    <XmlElement(ElementName:="IpAddress", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public IpAddress As String
End Class


''' <summary>
''' CDNSServer
''' </summary>
Public Class CDNSServerCollection
    Inherits CollectionBase

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()
        ' Nothing passed to Add, Insert or the setter throws ArgumentNullException, so the server
        ' list never holds null entries.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Default function for third-party
    ''' </summary>
    Public Default Property Item(ByVal index As Integer) As CDNSServer
        Get
            ' This indexer and the typed Add let XmlSerializer read and write CDns.ServerList, so
            ' both must stay public.
            Return CType(List(index), CDNSServer)
        End Get
        Set(ByVal Value As CDNSServer)
            List(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Add Item
    ''' </summary>
    ''' <param name="value">CDNSServer</param>
    ''' <returns>int</returns>
    Public Function Add(ByVal value As CDNSServer) As Integer
        ' Returns the zero-based position of the added server.
        Return List.Add(value)
    End Function

    ''' <summary>
    ''' Find index of item
    ''' </summary>
    ''' <param name="value">CDNSServer</param>
    ''' <returns>int</returns>
    Public Function IndexOf(ByVal value As CDNSServer) As Integer
        ' Returns -1 when the server is not in the list.
        Return List.IndexOf(value)
    End Function

    ''' <summary>
    ''' Insert item
    ''' </summary>
    ''' <param name="index">int</param>
    ''' <param name="value">CDNSServer</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As CDNSServer)
        ' An index equal to Count appends; a larger or negative index throws
        ' ArgumentOutOfRangeException.
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' Remove item
    ''' </summary>
    ''' <param name="value">CDNSServer</param>
    Public Sub Remove(ByVal value As CDNSServer)
        ' Throws ArgumentException if value is absent; only the first match is removed.
        List.Remove(value)
    End Sub

    ''' <summary>
    ''' Find whether item exists in the list
    ''' </summary>
    ''' <param name="value">CDNSServer</param>
    ''' <returns>bool</returns>
    Public Function Contains(ByVal value As CDNSServer) As Boolean
        Return List.Contains(value)
    End Function

    ''' <summary>
    ''' Copy list
    ''' </summary>
    ''' <returns>CDNSServerCollection</returns>
    Public Function Copy() As CDNSServerCollection
        Dim objValues As CDNSServerCollection = New CDNSServerCollection
        Dim i As Integer
        For i = 0 To Count - 1
            ' Copies references only, so both collections point at the same CDNSServer objects.
            objValues.Add(Me(i))
        Next i
        Return objValues
    End Function

    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo">CDNSServerCollection</param>
    ''' <returns>bool</returns>
    Public Function [Equals](ByVal objInfo As CDNSServerCollection) As Boolean
        ' This overload applies only to a CDNSServerCollection argument; through an Object
        ' reference, Object.Equals runs.
        If objInfo Is Nothing Then
            Return False
        Else
            If objInfo.Count <> Me.Count Then
                Return False
            Else
                Dim i As Integer
                For i = 0 To Count - 1
                    ' Compared by list position, not by the Index field, so reordered servers
                    ' compare unequal.
                    If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                        Return False
                    End If
                Next i
            End If
        End If
        Return True
    End Function
End Class
End Namespace
