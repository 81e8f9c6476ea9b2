' Keeps an ordered list of copy-program protection entries on CollectionBase. Typed accessors give
' XmlSerializer the indexer and the Add method it reads and fills the list through. Copy and
' Equals walk the entries by position and hand each one to the entry's own Copy or Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CProtectCopyProgramCollection
        Inherits System.Collections.CollectionBase
        Public Sub New()

        End Sub

        ''' <summary>
        ''' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the underlying
        ''' list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CProtectCopyProgram
            Get
                Return CType(Me.List(index), CProtectCopyProgram)
            End Get
            Set(ByVal Value As CProtectCopyProgram)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CProtectCopyProgram) As Integer
            Return (Me.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CProtectCopyProgram) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CProtectCopyProgram)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CProtectCopyProgram)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CProtectCopyProgram) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' Copies each entry through CProtectCopyProgram.Copy, which builds a new instance. Editing
        ''' an entry in the result therefore leaves this collection's entries unchanged.
        ''' </summary>
        Public Function Copy() As CProtectCopyProgramCollection
            Dim objProtectCopyProgramCollection As New CProtectCopyProgramCollection
            For i As Integer = 0 To Count - 1
                objProtectCopyProgramCollection.Add(Item(i).Copy)
            Next
            Return objProtectCopyProgramCollection
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different count. Otherwise entries are matched pair by
        ''' pair in order, so two empty collections are equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CProtectCopyProgramCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False
            For i As Integer = 0 To Count - 1
                If Not objInfo(i).Equals(Item(i)) Then Return False
            Next
            Return True
        End Function
    End Class
End Namespace
