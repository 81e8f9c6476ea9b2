' Keeps an ordered list of CProgramKey entries on CollectionBase, so XmlSerializer can handle it
' through Add and the default Item property. Besides index access, it can find a key by the text
' of its KeyNo. Copy and Equals go index by index through each key's Copy and Equals.
' GetEntryCount, IsError and IsEdited reduce each key's EditFlag checks to one answer for the
' list.
Imports System.Xml.Serialization
Namespace Address

    '--------------------------------
    ' 機器データオブジェクト・プログラムキー情報クラス
    '--------------------------------
    <XmlType(Namespace:="DataObject.Device.Address")> _
    Public Class CProgramKeyCollection
        Inherits CollectionBase

        Public Const COUNT_MAX As Integer = 2000

        ''' <summary>
        ''' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from CollectionBase.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CProgramKey
            Get
                Return CType(List(index), CProgramKey)
            End Get
            Set(ByVal Value As CProgramKey)
                List(index) = Value
            End Set
        End Property

        ' Indexerからではなくキー番号指定から検索する
        Public ReadOnly Property ItemByKeyNo(ByVal key As String) As CProgramKey
            Get
                ' Linear scan from index 0 that returns the first key whose KeyNo equals key
                ' exactly. The comparison is case-sensitive and does no padding, so "7" does not
                ' find a key stored as "007". If keys share a number, the earlier one wins.
                ' Returns Nothing when nothing matches or the list is empty.
                Dim i As Integer = 0
                While i < Me.Count
                    If key.Equals(Me.Item(i).KeyNo) Then
                        Return Me.Item(i)
                    End If
                    i += 1
                End While
                Return Nothing
            End Get
        End Property


        Public Function Add(ByVal value As CProgramKey) As Integer
            Return List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As CProgramKey) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CProgramKey)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CProgramKey)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CProgramKey) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' The result holds each key's Copy result, not the key itself, in the same order.
        ''' </summary>
        Public Function Copy() As CProgramKeyCollection
            Dim objInfo As New CProgramKeyCollection

            Dim i As Integer
            For i = 0 To Me.Count - 1
                objInfo.Add(Me(i).Copy())
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' Two collections are equal only when the other is not Nothing, has the same Count, and
        ''' each pair at the same index matches by CProgramKey.Equals. That Equals ignores EditFlag,
        ''' so lists that differ only in edit states compare equal, while reordered lists do not.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CProgramKeyCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim i As Integer
            For i = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' Counts only keys whose EditFlag is exactly Registered. Modified or Appended keys are
        ''' left out, and an empty list gives 0.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim iCount As Integer = 0

            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Me(i).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                    iCount = iCount + 1
                End If
            Next i

            Return iCount
        End Function

        ''' <summary>
        ''' Returns True at the first key in an error state. An empty list returns False.
        ''' </summary>
        Public Function IsError() As Boolean
            Dim i As Integer

            For i = 0 To Me.Count - 1
                If Me(i).IsError = True Then Return True
            Next i

            Return False
        End Function

        ''' <summary>
        ''' Returns True as soon as one key has a pending Modified, Appended or Deleted state.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Dim i As Integer

            For i = 0 To Me.Count - 1
                If Me(i).IsEdited = True Then Return True
            Next i

            Return False
        End Function

    End Class

End Namespace
