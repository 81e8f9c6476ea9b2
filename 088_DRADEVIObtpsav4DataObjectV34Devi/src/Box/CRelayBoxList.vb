' Keeps an ordered, typed collection of CBoxInfo entries, with storage taken from CollectionBase.
' Its members mirror those of the bulletin-board and user box lists. The basic list operations
' forward to the inner list, Copy builds a new list of copied boxes, and Equals compares two lists
' position by position.
Namespace Box
''' <summary>
''' RelayBoxListに関するクラス
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV34.Device.Box")> _
Public Class CRelayBoxList
    Inherits System.Collections.CollectionBase

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' プロパティ
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CBoxInfo
        Get
            ' Reading casts the stored object back to CBoxInfo. Setting replaces the reference
            ' held at that slot.
            Return CType(List(index), CBoxInfo)
        End Get
        Set(ByVal Value As CBoxInfo)
            List(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' 追加
    ''' </summary>
    ''' <param name="value">値</param>
    ''' <returns></returns>
    Public Function Add(ByVal value As CBoxInfo) As Integer
        ' Returns the zero-based index at which the box was appended.
        Return List.Add(value)
    End Function

    ''' <summary>
    ''' インデクス取得
    ''' </summary>
    ''' <param name="value">値</param>
    ''' <returns></returns>
    Public Function IndexOf(ByVal value As CBoxInfo) As Integer
        Return List.IndexOf(value)
    End Function

    ''' <summary>
    ''' 挿入
    ''' </summary>
    ''' <param name="index">位置</param>
    ''' <param name="value">値</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' 削除
    ''' </summary>
    ''' <param name="value">値</param>
    Public Sub Remove(ByVal value As CBoxInfo)
        List.Remove(value)
    End Sub

    ''' <summary>
    ''' チェック
    ''' </summary>
    ''' <param name="value">値</param>
    ''' <returns></returns>
    Public Function Contains(ByVal value As CBoxInfo) As Boolean
        ' Contains, like IndexOf and Remove, matches by reference, because CBoxInfo only adds a
        ' typed Equals overload and does not override Object.Equals.
        Return List.Contains(value)
    End Function

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns></returns>
    Public Function Copy() As CRelayBoxList
        Dim objInfo As New CRelayBoxList

        For i As Integer = 0 To Me.Count - 1
            ' Each CBoxInfo.Copy call produces a separate box, so the new list can be edited
            ' without touching this one.
            objInfo.Add(Me(i).Copy())
        Next

        Return objInfo
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo">値</param>
    ''' <returns></returns>
    Public Function Equals(ByVal objInfo As CRelayBoxList) As Boolean
        Dim bResult As Boolean

        If objInfo Is Nothing Then
            bResult = False
        Else
            If objInfo.Count <> Me.Count Then
                bResult = False
            Else
                Dim bComp As Boolean = True

                For iIdx As Integer = 0 To Me.Count - 1

                    ' Calls CBoxInfo.Equals on the argument's element, which compares every field.
                    ' For example, lists [A, B] and [A, C] stop at index 1 and return False.
                    If objInfo(iIdx).Equals(Me(iIdx)) = False Then
                        bComp = False
                        bResult = bComp
                        Exit For
                    End If
                Next

                bResult = bComp
            End If
        End If

        Return bResult
    End Function
End Class
End Namespace
