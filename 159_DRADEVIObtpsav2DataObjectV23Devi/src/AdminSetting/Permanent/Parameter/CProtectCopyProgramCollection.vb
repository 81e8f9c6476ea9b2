' A typed list of CProtectCopyProgram entries on top of CollectionBase. The typed members forward
' to the inner List, while Copy and Equals walk it by index. Copy returns a new collection of
' per-entry copies. Equals requires the same count and equal entries at each position.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CProtectCopyProgramCollection
        Inherits System.Collections.CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CProtectCopyProgram
            Get
                ' List.Item returns Object, so the cast is needed under Option Strict. An index
                ' outside 0 to Count - 1 raises ArgumentOutOfRangeException.
                Return CType(List.Item(index), CProtectCopyProgram)
            End Get
            Set(ByVal Value As CProtectCopyProgram)
                List.Item(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CProtectCopyProgram) As Integer
            ' Returns the position where the entry was placed at the end of the list.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CProtectCopyProgram) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CProtectCopyProgram)
            List.Insert(index, value)
        End Sub

        Public Overloads Sub Remove(ByVal value As CProtectCopyProgram)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CProtectCopyProgram) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>このインスタンスのコピーを生成します</summary>
        ''' <returns>コピーされた新しいインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CProtectCopyProgramCollection
            Dim tmpCollection As New CProtectCopyProgramCollection
            Dim i As Integer
            For i = 0 To Me.Count - 1
                tmpCollection.Add(Me(i).Copy())
            Next
            Return tmpCollection
        End Function

        ''' <summary>プロパティの値を比較し一致した場合 true を返します</summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>一致した場合 true</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CProtectCopyProgramCollection) As Boolean
            ' A Nothing argument gives False. The count check then keeps the loop from indexing
            ' past the end of the shorter list.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Each pair goes through CProtectCopyProgram.Equals, so entries match by their
                ' KeyNo and Lock text, not by reference.
                If objInfo(i).Equals(Me(i)) = False Then Return False
            Next
            Return True
        End Function

    End Class
End Namespace
