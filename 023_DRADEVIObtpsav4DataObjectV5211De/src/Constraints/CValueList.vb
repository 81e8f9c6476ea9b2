Option Strict On

Imports System.Xml.Serialization

Namespace Constraints

    ''' -----------------------------------------------------------------
    ''' <summary>
    '''     制約値情報クラスのリスト
    ''' </summary>
    ''' -----------------------------------------------------------------
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.Constraints")> _
    Public Class CValueList
        Inherits System.Collections.CollectionBase

        ''' -----------------------------------------------------------------
        ''' <summary>
        '''     インデックスから制約値情報クラスのインスタンスを取得します
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <value>制約値情報クラスのインスタンス</value>
        ''' -----------------------------------------------------------------
        ''' <create date="2011-10-20" name="new">
        ''' </create>
        ''' <update date="" name="">
        ''' </update>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CValueInf
            Get
                ' index must be within 0 to Count - 1, or an ArgumentOutOfRangeException is
                ' thrown. The cast relies on every stored item being a CValueInf, which the typed
                ' Add, Insert and Item setter keep true.
                Return CType(List(index), CValueInf)
            End Get
            Set(ByVal Value As CValueInf)
                List(index) = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------
        ''' <summary>
        '''     制約値情報クラスのインスタンスを追加します
        ''' </summary>
        ''' <param name="value">制約値情報クラスのインスタンス</param>
        ''' <returns>制約値情報クラスのインデックス</returns>
        ''' -----------------------------------------------------------------
        ''' <create date="2011-10-20" name="new">
        ''' </create>
        ''' <update date="" name="">
        ''' </update>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CValueInf) As Integer
            ' XmlSerializer fills the list through this Add and reads the item type from the Item
            ' indexer, so both must stay typed as CValueInf. CollectionBase rejects Nothing with
            ' ArgumentNullException.
            Return List.Add(value)
        End Function

        ''' -----------------------------------------------------------------
        ''' <summary>
        '''     引数に指定されたインスタンスがリスト内に存在する場合、インデックスを返します
        ''' </summary>
        ''' <param name="value">インデックスを取得する対象になるインスタンス</param>
        ''' <returns>インデックス</returns>
        ''' -----------------------------------------------------------------
        ''' <create date="2011-10-20" name="new">
        ''' </create>
        ''' <update date="" name="">
        ''' </update>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CValueInf) As Integer
            ' Matching uses Object.Equals, which CValueInf does not override. A field-equal but
            ' separate instance therefore returns -1.
            Return List.IndexOf(value)
        End Function

        ''' -----------------------------------------------------------------
        ''' <summary>
        '''     引数に指定されたインスタンスをリストに挿入します
        ''' </summary>
        ''' <param name="index">挿入するインデックス</param>
        ''' <param name="value">対象になるインスタンス</param>
        ''' -----------------------------------------------------------------
        ''' <create date="2011-10-20" name="new">
        ''' </create>
        ''' <update date="" name="">
        ''' </update>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CValueInf)
            List.Insert(index, value)
        End Sub
        ''' -----------------------------------------------------------------
        ''' <summary>
        '''     引数に指定されたインスタンスをリストより削除します
        ''' </summary>
        ''' <param name="value">削除されるインスタンス</param>
        ''' -----------------------------------------------------------------
        ''' <create date="2011-10-20" name="new">
        ''' </create>
        ''' <update date="" name="">
        ''' </update>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CValueInf)
            ' Removal matches by reference, as IndexOf does. CollectionBase throws
            ' ArgumentException if the instance is not in the list.
            List.Remove(value)
        End Sub

        ''' -----------------------------------------------------------------
        ''' <summary>
        '''     引数に指定されたインスタンスがリストに存在するかどうか調査します
        ''' </summary>
        ''' <param name="value">対象となるインスタンス</param>
        ''' <returns>True:存在する、False:存在しない</returns>
        ''' -----------------------------------------------------------------
        ''' <create date="2011-10-20" name="new">
        ''' </create>
        ''' <update date="" name="">
        ''' </update>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CValueInf) As Boolean
            ' Matches by reference only; a field-equal copy gives False.
            Return List.Contains(value)
        End Function


        ''' -----------------------------------------------------------------
        ''' <summary>
        ''' リストの複製を生成する
        ''' </summary>
        ''' <returns>生成された複製</returns>
        ''' -----------------------------------------------------------------
        ''' <create date="2011-10-20" name="new">
        ''' </create>
        ''' <update date="" name="">
        ''' </update>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Public Function Copy() As CValueList
            Dim wkCopy As New CValueList
            ' The loop body never runs when Count is 0, giving an empty list. Each item is copied
            ' through CValueInf.Copy, so the lists share no items.
            For n As Integer = 0 To Me.Count - 1
                wkCopy.Add(Me(n).Copy)
            Next
            Return wkCopy
        End Function

        ''' -----------------------------------------------------------------
        ''' <summary>
        ''' 自身と指定したCValueListが等しいか検査する
        ''' </summary>
        ''' <param name="objInfo">比較対象となる CValueList</param>
        ''' <returns>True:等しい、False:等しくない</returns>
        ''' -----------------------------------------------------------------
        ''' <create date="2011-10-20" name="new">
        ''' </create>
        ''' <update date="" name="">
        ''' </update>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CValueList) As Boolean
            ' Nothing is unequal to every list, including an empty one.
            If objInfo Is Nothing Then
                Return (False)
            End If
            ' Counts are checked first so the loop never indexes past the end of objInfo. For
            ' example, 2 items against 3 returns False before any items are compared.
            If objInfo.Count <> Me.Count Then
                Return (False)
            End If
            For n As Integer = 0 To Me.Count - 1
                ' Items are compared by position with CValueInf.Equals: [A, B] and [B, A] are
                ' unequal. Two empty lists are equal.
                If (objInfo(n).Equals(Me(n)) = False) Then
                    Return (False)
                End If
            Next
            Return (True)
        End Function

    End Class
End Namespace
