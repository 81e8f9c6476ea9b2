' Provides a typed list of CPrefixSetting on top of CollectionBase. The wrappers cast to and from
' the element type. Copy builds a new list of element copies. Equals compares two lists position
' by position. IsError and IsEdited scan the entries and return True at the first entry whose flag
' matches.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine


Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPrefixSettingCollection
        Inherits System.Collections.CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CPrefixSetting
            Get
                ' CType throws InvalidCastException if a non-CPrefixSetting was stored through the
                ' untyped IList interface. An index outside 0 to Count-1 throws
                ' ArgumentOutOfRangeException.
                Return CType(List.Item(index), CPrefixSetting)
            End Get
            Set(ByVal Value As CPrefixSetting)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CPrefixSetting) As Integer
            ' Returns the zero-based position of the new entry; for example, 3 when three entries
            ' already exist.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CPrefixSetting) As Integer
            ' IndexOf, Contains and Remove match entries by reference. CPrefixSetting only adds an
            ' Equals for its own type and does not override Object.Equals, so a copy with
            ' identical values is not found.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPrefixSetting)
            List.Insert(index, value)
        End Sub

        Public Overloads Sub Remove(ByVal value As CPrefixSetting)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CPrefixSetting) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>このインスタンスのコピーを生成します</summary>
        ''' <returns>コピーされた新しいインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPrefixSettingCollection
            Dim tmpCollection As New CPrefixSettingCollection
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Each entry is copied with CPrefixSetting.Copy, so the new list shares no entry
                ' objects with this one and keeps the same order.
                tmpCollection.Add(Me(i).Copy())
            Next
            Return tmpCollection
        End Function

        ''' <summary>プロパティの値を比較し一致した場合 true を返します</summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>一致した場合 true</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPrefixSettingCollection) As Boolean
            ' A Nothing argument returns False instead of throwing. Two empty lists compare equal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Order matters. Lists holding the same entries in a different order are unequal,
                ' because position i is compared only with position i.
                If objInfo(i).Equals(Me(i)) = False Then Return False
            Next
            Return True
        End Function


        ''' <summary>
        ''' 一つでもエラーステータスが立っていたらTrueを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Returns True at the first entry in error and returns False for an empty list. A
                ' Nothing entry throws NullReferenceException.
                If Me.Item(i).IsError = True Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' 一つでも編集されていたらTrueを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Returns True at the first edited entry. An entry flagged Deleted still counts,
                ' since CPrefixSetting.IsEdited includes Deleted.
                If Me.Item(i).IsEdited = True Then Return True
            Next
            Return False
        End Function

    End Class
End Namespace
