Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' An ordered list of searchable PDF languages, written to XML as "SearchablePdfLanguageList".
''' </summary>
<XmlType(TypeName:="SearchablePdfLanguageList")> _
Public Class CSearchablePdfLanguageCollection
    Inherits CollectionBase

    Public Sub New()
    End Sub
#Region "IList members"
    ''' -----------------------------------------------------------------------------
    ''' <summary>This property provides the ability to access a
    ''' specific element in the collection by using the following syntax: myCollection(index)</summary>
    ''' <param name="index">インデックス</param>
    ''' -----------------------------------------------------------------------------
    Default Public Property Item(ByVal index As Integer) As CSearchablePdfLanguage
        Get
            ' index must be from 0 to Count - 1, or the underlying list throws
            ' ArgumentOutOfRangeException.
            Return CType(List(index), CSearchablePdfLanguage)
        End Get
        Set(ByVal value As CSearchablePdfLanguage)
            List(index) = value
        End Set
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>Add is used to add elements to the collection.</summary>
    ''' <param name="value">追加する要素</param>
    ''' <returns>インデックス</returns>
    ''' -----------------------------------------------------------------------------
    Public Function Add(ByVal value As CSearchablePdfLanguage) As Integer
        Return (List.Add(value))
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>IndexOf returns the index of the given element in the collection.</summary>
    ''' <param name="value">操作対象のインスタンス</param>
    ''' <returns>インデックス</returns>
    ''' -----------------------------------------------------------------------------
    Public Function IndexOf(ByVal value As CSearchablePdfLanguage) As Integer
        ' IndexOf, Contains and Remove go through Object.Equals. Because CSearchablePdfLanguage
        ' only overloads Equals, these find the same instance, not another instance with the same
        ' Language.
        Return (List.IndexOf(value))
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>Insert is used to insert elements into the collection at the indexed location.</summary>
    ''' <param name="index">操作対象のインデックス</param>
    ''' <param name="value">挿入する要素</param>
    ''' -----------------------------------------------------------------------------
    Public Sub Insert(ByVal index As Integer, ByVal value As CSearchablePdfLanguage)
        List.Insert(index, value)
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>Remove is used to remove elements from the collection.</summary>
    ''' <param name="value">削除するインスタンス</param>
    ''' -----------------------------------------------------------------------------
    Public Sub Remove(ByVal value As CSearchablePdfLanguage)
        List.Remove(value)
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>Contains determines if the given element is contained in the collection.</summary>
    ''' <param name="value">対象のインスタンス</param>
    ''' <returns>含まれる場合、True</returns>
    ''' -----------------------------------------------------------------------------
    Public Function Contains(ByVal value As CSearchablePdfLanguage) As Boolean
        Return (List.Contains(value))
    End Function
#End Region

#Region " Method "
    Public Function Copy() As CSearchablePdfLanguageCollection
        Dim rtn As New CSearchablePdfLanguageCollection

        ' Each element is copied through its own Copy, so the result shares no element with this
        ' collection. A Nothing element makes this throw.
        For i As Integer = 0 To Count - 1
            rtn.Add(Item(i).Copy)
        Next i
        Return rtn
    End Function

    Public Overloads Function Equals(ByVal objInfo As CSearchablePdfLanguageCollection) As Boolean
        ' Nothing never equals a collection, even an empty one.
        If objInfo Is Nothing Then
            Return False
        End If

        If objInfo.Count <> Me.Count Then
            Return False
        End If
        ' Order matters. For example, [Ja, En] and [En, Ja] are unequal even though they hold the
        ' same codes.
        For i As Integer = 0 To Me.Count - 1
            ' Calls Equals on objInfo's element, so a Nothing element in objInfo throws.
            If Not objInfo.Item(i).Equals(Item(i)) Then
                Return False
            End If
        Next i
        Return True
    End Function
#End Region
End Class
End Namespace
