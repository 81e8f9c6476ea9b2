' A typed CollectionBase of CRam entries whose Item indexer and Add method let XmlSerializer read
' and write it. Copy returns a new list of per-entry copies in the original order. Equals treats
' two lists as equal only when they have the same length and matching entries at every index.
Option Strict On
Option Explicit On

Imports System.Xml

Namespace AdminInfo.Storage
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminInfo.Storage")> _
Public Class CRamList
    Inherits CollectionBase

#Region "Const"

#End Region

#Region "Variable"

#End Region

#Region "Generate Method"
    Public Sub New()

    End Sub
#End Region

#Region "Property"
    ''' <summary>
    ''' Casts the stored object back to CRam. An index outside 0 to Count - 1 raises
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CRam
        Get
            Return CType(List.Item(index), CRam)
        End Get

        Set(ByVal value As CRam)
            List.Item(index) = value
        End Set
    End Property
#End Region

#Region "Method"
    Public Function Add(ByVal value As CRam) As Integer
        Return List.Add(value)
    End Function

    ''' <summary>
    ''' These lookups use Object.Equals, which CRam does not override, so they match the same
    ''' instance only and never an equal copy.
    ''' </summary>
    Public Function IndexOf(ByVal value As CRam) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CRam)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CRam) As Boolean
        Return List.Contains(value)
    End Function
#End Region

#Region "Copy"
    ''' <summary>
    ''' 複製
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CRamList
        Dim objCopy As New CRamList
        ' For an empty list the loop runs zero times and an empty copy is returned.
        For i As Integer = 0 To Me.Count - 1
            objCopy.Add(Me.Item(i).Copy())
        Next
        Return objCopy
    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' 一致比較
    ''' </summary>
    ''' <param name="objInfo">比較対象オブジェクト</param>
    ''' <returns>True:一致 False:不一致</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CRamList) As Boolean
        Dim obj As CRamList = objInfo
        If obj Is Nothing Then Return False

        ' Lists of different lengths are unequal without comparing any entry.
        If obj.Count <> Me.Count Then Return False

        For i As Integer = 0 To Count - 1
            If obj.Item(i).Equals(Me.Item(i)) = False Then
                Return False
            End If
        Next

        Return True
    End Function
#End Region

End Class
End Namespace
