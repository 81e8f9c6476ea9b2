' A typed list of group address entries built on CollectionBase. The typed members pass straight
' to the inner list, while Copy, Equals and the status queries walk the items by index and
' delegate to each CGroupAbbr. Copying and equality are therefore element by element and order
' sensitive.
Option Strict On
Option Explicit On
Option Infer Off

Imports System
Imports System.Collections
Imports System.Collections.Generic

Namespace Address
    ''' <summary>
    ''' グループアドレスオブジェクトのコレクションオブジェクトを表す
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address")> _
    Public Class CGroupAbbrCollection
        Inherits CollectionBase

        ''' <summary>
        ''' 取得可能な最大件数を示す
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000

#Region "Public Property"
        ''' <summary>
        ''' DirectCast throws if the stored object is not a CGroupAbbr, and an index outside 0 to
        ''' Count-1 throws ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CGroupAbbr
            Get
                Return DirectCast(List(index), CGroupAbbr)
            End Get
            Set(ByVal aValue As CGroupAbbr)
                List(index) = aValue
            End Set
        End Property
#End Region

#Region "Public Method"
        Public Function Add(ByVal value As CGroupAbbr) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains use Object.Equals, which CGroupAbbr does not override, so
        ''' they match the same instance rather than a copy with equal content.
        ''' </summary>
        Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' CollectionBase throws ArgumentException when the value is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As CGroupAbbr)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CGroupAbbr) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CGroupAbbrCollection
            Dim myClone As New CGroupAbbrCollection

            For ii As Integer = 0 To Count() - 1
                ' Each item is copied with CGroupAbbr.Copy, so the clone shares no entries with
                ' this collection.
                myClone.Add(Item(ii).Copy)
            Next

            Return myClone
        End Function

        Public Overloads Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
            ' Nothing or a different count gives False early; otherwise items are compared
            ' pairwise by position with CGroupAbbr.Equals, which ignores EditFlag.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count() Then Return False
            For ii As Integer = 0 To Count() - 1
                If objInfo.Item(ii).Equals(Item(ii)) = False Then Return False
            Next
            Return True
        End Function

        Public Function GetEntryCount() As Integer
            Dim aCount As Integer = 0

            For ii As Integer = 0 To Count() - 1
                ' Counts only Registered, so Modified and Appended entries that IsEntry treats as
                ' live are left out; for example, flags Registered, Appended, Registered give 2.
                If Item(ii).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                    aCount += 1
                End If
            Next

            Return aCount
        End Function

        Public Function IsError() As Boolean
            For ii As Integer = 0 To Count() - 1
                ' Stops at the first item in an error state, and an empty collection gives False;
                ' IsEdited below follows the same pattern.
                If Item(ii).IsError = True Then Return True
            Next

            Return False
        End Function

        Public Function IsEdited() As Boolean
            For ii As Integer = 0 To Count() - 1
                If Item(ii).IsEdited = True Then Return True
            Next

            Return False
        End Function
#End Region
    End Class
End Namespace
