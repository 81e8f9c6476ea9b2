' Wraps CollectionBase so it stores only Parameter.CPanelTopMenu items; the base class supplies
' Count, Clear and RemoveAt. Copy duplicates the list element by element through each item's Copy.
' Equals requires equal counts and a match at every position, so reordering the items makes two
' lists unequal.
Option Strict On

Namespace AdminSetting.Permanent
    Public Class CPanelTopMenuList
        Inherits CollectionBase
        Public Sub New()
        End Sub

        Public Default Property Item(ByVal index As Integer) As Parameter.CPanelTopMenu
            Get
                ' List holds plain Object values, so the result is cast back; an index below 0 or
                ' at Count or above throws.
                Return CType(List(index), Parameter.CPanelTopMenu)
            End Get
            Set(ByVal Value As Parameter.CPanelTopMenu)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CPanelTopMenu) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As Parameter.CPanelTopMenu) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CPanelTopMenu)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CPanelTopMenu)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CPanelTopMenu) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CPanelTopMenuList
            Dim objTmp As New CPanelTopMenuList

            ' The loop preserves order, so the copy's item at index i comes from the source's item
            ' at index i; an empty source gives an empty copy.
            For i As Integer = 0 To Me.Count - 1
                objTmp.Add(Me.Item(i).Copy)
            Next i

            Return (objTmp)
        End Function

        ''' <summary>
        ''' 等値比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>等しければTrue</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPanelTopMenuList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            ' Comparing the counts first makes the positional loop safe for both lists.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next i

            Return True

        End Function

    End Class
End Namespace
