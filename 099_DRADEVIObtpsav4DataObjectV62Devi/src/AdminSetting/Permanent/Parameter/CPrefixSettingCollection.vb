Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' XmlType fixes the serialized list name as PrefixInfoList.
    ''' </summary>
    <XmlType(TypeName:="PrefixInfoList")> _
    Public Class CPrefixSettingCollection
        Inherits System.Collections.CollectionBase

        Public Sub New()

        End Sub

        Public Default Property Item(ByVal index As Integer) As Parameter.CPrefixSetting
            Get
                Return CType(List(index), Parameter.CPrefixSetting)
            End Get
            Set(ByVal Value As Parameter.CPrefixSetting)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CPrefixSetting) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As Parameter.CPrefixSetting) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CPrefixSetting)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CPrefixSetting)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CPrefixSetting) As Boolean
            Return List.Contains(value)
        End Function

        Public Shadows Function Copy() As CPrefixSettingCollection
            Dim obNew As New CPrefixSettingCollection
            For ii As Integer = 0 To Count - 1
                obNew.Add(Item(ii).Copy)
            Next
            Return obNew
        End Function

        ''' <summary>
        ''' Order-sensitive, and EditFlag is ignored because each entry's Equals ignores it.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrefixSettingCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For ii As Integer = 0 To Count - 1
                If Not objInfo(ii).Equals(Item(ii)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' True as soon as one entry is in an error state. An empty collection returns False.
        ''' </summary>
        Public Function IsError() As Boolean
            For ii As Integer = 0 To Count - 1
                If Item(ii).IsError Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' True as soon as one entry has a pending add, delete or update. An empty collection
        ''' returns False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            For ii As Integer = 0 To Count - 1
                If Item(ii).IsEdited Then Return True
            Next
            Return False
        End Function

    End Class


End Namespace
