' Keeps an ordered list of prefix settings on top of CollectionBase. Typed accessors let callers
' and XmlSerializer deal in CPrefixSetting rather than Object. Copy and Equals walk the list by
' position and hand each entry to that entry's own Copy or Equals. IsError and IsEdited stop at
' the first entry in an error or changed state; both return False for an empty list.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPrefixSettingCollection
        Inherits System.Collections.CollectionBase
        ''' <summary>
        ''' XmlSerializer creates the collection through this parameterless constructor and then
        ''' fills it through Add.
        ''' </summary>
        Public Sub New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CPrefixSetting
            Get
                Return CType(Me.List(index), CPrefixSetting)
            End Get
            Set(ByVal Value As CPrefixSetting)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CPrefixSetting) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains go through List, which matches items with Object.Equals
        ''' rather than the typed Equals overload on CPrefixSetting. As a result, only the very same
        ''' instance is found, never an equal-looking copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CPrefixSetting) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPrefixSetting)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CPrefixSetting)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CPrefixSetting) As Boolean
            Return (Me.List.Contains(value))
        End Function

        Public Function Copy() As CPrefixSettingCollection
            Dim objPrefixSettingCollection As New CPrefixSettingCollection
            For i As Integer = 0 To Count - 1
                objPrefixSettingCollection.Add(Item(i).Copy)
            Next
            Return objPrefixSettingCollection
        End Function

        ''' <summary>
        ''' Order matters: [A, B] and [B, A] are unequal even though they hold the same entries. Two
        ''' empty collections are equal. Edit flags are ignored, because the entry-level Equals
        ''' skips them.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPrefixSettingCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False
            For i As Integer = 0 To Count - 1
                If Not objInfo(i).Equals(Item(i)) Then Return False
            Next
            Return True
        End Function

        Public Function IsError() As Boolean
            For i As Integer = 0 To Count - 1
                If Item(i).IsError() Then Return True
            Next
            Return False
        End Function

        Public Function IsEdited() As Boolean
            For i As Integer = 0 To Count - 1
                If Item(i).IsEdited() Then Return True
            Next
            Return False
        End Function
    End Class
End Namespace
