' Typed list of CTray entries written as TrayList, which XmlSerializer handles through the public
' Add and the Integer indexer. Every member forwards to CollectionBase's List, whose validation
' rejects Nothing, so each stored element is a CTray. Copy and Equals visit elements by index in
' order, calling CTray.Copy and CTray.Equals on each.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    <XmlType(TypeName:="TrayList")> Public Class CTrayCollection
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CTray
            Get
                Return DirectCast(Me.List.Item(index), CTray)
            End Get
            Set(ByVal value As CTray)
                Me.List.Item(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CTray) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CTray) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTray)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Throws ArgumentException when no entry matches. Matching here and in Contains and
        ''' IndexOf uses the element's Equals(Object), not the typed Equals overload.
        ''' </summary>
        Public Sub Remove(ByVal value As CTray)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTray) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>今のインスタンスのコピーを生成する</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrayCollection

            Dim objNewInstance As New CTrayCollection
            For intIndex As Integer = 0 To Me.Count - 1
                objNewInstance.Add(Me.Item(intIndex).Copy)
            Next intIndex
            Return objNewInstance

        End Function

        ''' <summary>オブジェクトが引数のものと等しいかどうか返す</summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:等しい</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTrayCollection) As Boolean
            If objInfo Is Nothing Then Return False
            ' Position counts: a list of two trays equals another only if tray 0 matches tray 0
            ' and tray 1 matches tray 1. Two empty lists are equal.
            If objInfo.Count <> Me.Count Then Return False

            For intIndex As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(intIndex).Equals(Me.Item(intIndex)) Then Return False
            Next intIndex
            Return True
        End Function

    End Class
End Namespace
