' Typed collection of authentication users built on CollectionBase. Item, Add, IndexOf, Insert,
' Remove and Contains pass straight through to the inner List, narrowed to CAuthenticationUser.
' Copy builds a new list of element copies in the same order. Equals compares two lists position
' by position using the element class's Equals.
Option Explicit On
Option Strict On

Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(TypeName:="AuthenticationUserList")> _
    Public Class CAuthenticationUserList
        Inherits System.Collections.CollectionBase

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' Item(Index)
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CAuthenticationUser
            Get
                ' Casts the stored object back to CAuthenticationUser; an index outside 0 to Count
                ' - 1 raises ArgumentOutOfRangeException from the inner list.
                Return CType(List(index), CAuthenticationUser)
            End Get
            Set(ByVal value As CAuthenticationUser)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 追加
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CAuthenticationUser) As Integer
            ' Returns the position at which the entry was appended.
            Add = List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CAuthenticationUser) As Integer
            ' IndexOf, Contains and Remove go through the inner list, which matches with
            ' Object.Equals. The typed Equals on CAuthenticationUser does not override that
            ' method, so these calls find an entry only by reference, not by equal field values.
            IndexOf = List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 挿入
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationUser)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 削除
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CAuthenticationUser)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 含む場合、True 
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CAuthenticationUser) As Boolean
            Contains = List.Contains(value)
        End Function

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthenticationUserList
            Dim objNew As New CAuthenticationUserList

            ' Each element is copied through its own Copy, so the result shares no entries with
            ' the source; a Nothing element would raise NullReferenceException here.
            For intLoopCnt As Integer = 0 To (Count - 1)
                objNew.Add(Me.Item(intLoopCnt).Copy())
            Next

            Return objNew
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAuthenticationUserList) As Boolean
            ' Nothing and a different count both return False before any element is touched.
            If (objInfo Is Nothing) Then
                Return False
            End If

            If (objInfo.Count <> Me.Count) Then
                Return False
            End If

            For intLoopCnt As Integer = 0 To (Count - 1)
                ' Order matters: the same users in a different order compare unequal. For two
                ' empty lists the loop does not run and True is returned.
                If (Not (objInfo.Item(intLoopCnt).Equals(Me.Item(intLoopCnt)))) Then
                    Return False
                End If
            Next

            Return True
        End Function
#End Region
    End Class
End Namespace
