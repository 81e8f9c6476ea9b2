' Keeps an ordered, typed list of CAutoConfig entries on top of CollectionBase, so XmlSerializer
' can read and write it through the Integer indexer and Add. Copy builds a deep copy by cloning
' every element. Equals compares two lists position by position using each element's field
' comparison. IndexOf, Contains and Remove go through the base list, which matches entries by
' object reference rather than by field values.
Option Explicit On
Option Strict On
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(TypeName:="AutoConfigList")> _
    Public Class CAutoConfigList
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
        Default Public Property Item(ByVal index As Integer) As CAutoConfig
            Get
                ' The cast is needed because the base List stores Object; an index outside 0 to
                ' Count-1 raises ArgumentOutOfRangeException.
                Return CType(List(index), CAutoConfig)
            End Get
            Set(ByVal value As CAutoConfig)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 追加
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CAutoConfig) As Integer
            ' Returns the zero-based position of the new entry; for example, it returns 2 when two
            ' entries already exist.
            Add = List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CAutoConfig) As Integer
            ' Matches by reference because CAutoConfig does not override Equals(Object), so a Copy
            ' of an entry in the list gives -1.
            IndexOf = List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 挿入
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAutoConfig)
            ' index may range from 0 to Count; entries at and after it shift up by one.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 削除
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CAutoConfig)
            ' CollectionBase raises ArgumentException when the given instance is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 含む場合、True 
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CAutoConfig) As Boolean
            ' Like IndexOf, this checks for the same instance, not an entry with equal fields.
            Contains = List.Contains(value)
        End Function

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAutoConfigList
            Dim objNew As New CAutoConfigList

            ' Each element is cloned, so later edits to the copy leave this list untouched; every
            ' element must be non-Nothing because Copy is called on it.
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
        Public Function Equals(ByVal objInfo As CAutoConfigList) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            End If

            ' A count mismatch decides the result early, and two empty lists compare equal.
            If (objInfo.Count <> Me.Count) Then
                Return False
            End If

            For intLoopCnt As Integer = 0 To (Count - 1)
                ' Order matters, so the same entries in a different order compare unequal.
                If (Not (objInfo.Item(intLoopCnt).Equals(Me.Item(intLoopCnt)))) Then
                    Return False
                End If
            Next

            Return True
        End Function
#End Region
    End Class
End Namespace
