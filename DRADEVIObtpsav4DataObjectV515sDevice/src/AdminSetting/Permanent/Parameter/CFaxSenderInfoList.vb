' Holds an ordered, typed list of CFaxSenderInfo items on top of CollectionBase, whose List view
' runs the base validation on every insert and set. Copy builds a new list by calling Copy on each
' item in order. Equals compares two lists position by position, so the same items in another
' order are not equal.
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter

Namespace AdminSetting.Permanent.Parameter

    Public Class CFaxSenderInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' The index must be in 0 to Count - 1, or the underlying list throws; the getter casts the
        ''' stored object back to CFaxSenderInfo.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CFaxSenderInfo
            Get
                Return CType(List(index), CFaxSenderInfo)
            End Get
            Set(ByVal value As CFaxSenderInfo)
                List(index) = value
            End Set
        End Property

        Public Sub New()
            MyBase.New()
        End Sub

        Public Function Add(ByVal value As CFaxSenderInfo) As Integer
            ' Returns the new item's zero-based position, for example 2 when two items were
            ' already present.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CFaxSenderInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CFaxSenderInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CFaxSenderInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CFaxSenderInfo) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CFaxSenderInfoList
            Dim retItems As New CFaxSenderInfoList()

            For i As Integer = 0 To MyBase.Count - 1
                retItems.Add(Me.Item(i).Copy)
            Next

            Return retItems

        End Function


        Public Function Equals(ByVal objInfo As CFaxSenderInfoList) As Boolean

            If objInfo Is Nothing Then Return False

            ' Differing counts end the check early; two empty lists pass this test and skip the
            ' loop, so they compare equal.
            If objInfo.Count <> MyBase.Count Then Return False

            For i As Integer = 0 To MyBase.Count - 1
                If Not objInfo(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function
    End Class

End Namespace
