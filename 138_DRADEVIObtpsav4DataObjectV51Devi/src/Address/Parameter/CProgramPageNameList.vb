' A typed collection of CProgramPageName entries built on CollectionBase, with deep copy, ordered
' comparison, and checks for whether any entry has an error or an edit. All storage goes through
' the inherited List, so index bounds and null checks come from CollectionBase. IsError and
' IsEdited scan the entries in order and stop at the first match. For an empty list both return
' False.
Option Explicit On
Option Strict On

Namespace Address.Parameter
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV51.Device.Address.Parameter")> _
    Public Class CProgramPageNameList
        Inherits CollectionBase

        ''' <summary>
        ''' インデックス
        ''' </summary>
        ''' <param name="index">インデックス</param>
        Public Default Property Item(ByVal index As Integer) As CProgramPageName
            Get
                ' The cast holds because the typed Add, Insert and setter take only
                ' CProgramPageName values.
                Return CType(List.Item(index), CProgramPageName)
            End Get
            Set(ByVal Value As CProgramPageName)
                List.Item(index) = Value
            End Set
        End Property

#Region "追加処理"
        ''' <summary>
        ''' 追加処理
        ''' </summary>
        ''' <param name="value">追加オブジェクト</param>
        ''' <returns>インデックス</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function Add(ByVal value As CProgramPageName) As Integer
            Return List.Add(value)
        End Function
#End Region

#Region "IndexOf処理"
        ''' <summary>
        ''' IndexOf処理 
        ''' </summary>
        ''' <param name="value">対象オブジェクト</param>
        ''' <returns>インデックス</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function IndexOf(ByVal value As CProgramPageName) As Integer
            ' List.IndexOf and List.Contains match with Object.Equals, which CProgramPageName does
            ' not override, so they find the same instance, not an equal copy. IndexOf returns -1
            ' when the instance is absent.
            Return List.IndexOf(value)
        End Function
#End Region

#Region "Insert処理"
        ''' <summary>
        ''' Insert処理
        ''' </summary>
        ''' <param name="index">インデックス位置</param>
        ''' <param name="value">対象オブジェクト</param>
        ''' <remarks>
        ''' </remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CProgramPageName)
            List.Insert(index, value)
        End Sub
#End Region

#Region "Remove処理"
        ''' <summary>
        ''' Remove処理
        ''' </summary>
        ''' <param name="value">削除オブジェクト</param>
        ''' <remarks>
        ''' </remarks>
        Public Sub Remove(ByVal value As CProgramPageName)
            ' CollectionBase removes the first occurrence of this exact instance and throws
            ' ArgumentException if it is absent.
            List.Remove(value)
        End Sub
#End Region

#Region "Contains処理"
        ''' <summary>
        ''' Contains処理
        ''' </summary>
        ''' <param name="value">対象オブジェクト</param>
        ''' <returns>ture Or false</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function Contains(ByVal value As CProgramPageName) As Boolean
            Return List.Contains(value)
        End Function
#End Region

#Region "Copy"
        ''' <summary>
        ''' Copy処理
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Function Copy() As CProgramPageNameList
            Dim objList As New CProgramPageNameList

            ' Entries are copied in order through their own Copy, so the new list compares equal
            ' under Equals and shares no entry objects.
            For i As Integer = 0 To Count - 1
                objList.Add(Item(i).Copy)
            Next
            Copy = objList

        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Comparing two objects.
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        '''<remarks>Check the equality between list.</remarks>
        Public Overloads Function Equals(ByVal objInfo As CProgramPageNameList) As Boolean
            ' A Nothing argument gives False instead of an exception.
            If objInfo Is Nothing Then
                Equals = False
                Exit Function
            End If

            If objInfo.Count <> Me.Count Then
                Equals = False
                Exit Function
            End If

            For i As Integer = 0 To Me.Count - 1
                ' Entries are matched by position, so the same entries in another order are
                ' unequal. Each pair uses CProgramPageName.Equals, which ignores EditFlag.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Equals = False
                    Exit Function
                End If
            Next
            Equals = True
        End Function
#End Region

        ''' <summary>
        ''' エラーが存在するか判定
        ''' </summary>
        ''' <returns>存在すればTrue</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function IsError() As Boolean
            ' Example: with entries in the states Registered, OnError and Modified, the scan
            ' returns True at the second entry.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' 内容が変更されているデータが存在するか判定
        ''' </summary>
        ''' <returns>存在すればTrue</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function IsEdited() As Boolean
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function

    End Class
End Namespace
