Imports System
Imports System.Collections
Imports System.Collections.Generic

Namespace AdminInfo.Storage
''' <summary>
''' RamのListオブジェクト
''' </summary>
''' <remarks></remarks>
<Xml.Serialization.XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Storage")> _
Public Class CRamList : Inherits CollectionBase
    ''' <summary>
    ''' 指定されたインデックスにあるCRamオブジェクトを返します。
    ''' </summary>
    ''' <param name="index"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Default Property Item(ByVal index As Integer) As CRam
        Get
            ' index must be 0 to Count - 1, otherwise ArgumentOutOfRangeException.
            Return CType(List(index), CRam)
        End Get
        Set(ByVal value As CRam)
            List(index) = value
        End Set
    End Property

	''' <summary>
	''' 指定されたCRamが属するCollectionでのインデックスを返します。
	''' </summary>
	''' <param name="value"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function Add(ByVal value As CRam) As Integer
        ' Returns the new item's index, which is Count - 1 after the call. CollectionBase rejects
        ' Nothing with ArgumentNullException, so the list never holds Nothing.
        Return (List.Add(value))
    End Function

	''' <summary>
	''' 指定されたCRamのインデックスを返します。存在しない場合は-1です。
	''' </summary>
	''' <param name="value"></param>
	''' <returns></returns>
	''' <remarks></remarks>
    Public Function IndexOf(ByVal value As CRam) As Integer
        ' Matches with the items' Equals(Object).
        Return (List.IndexOf(value))
    End Function

    ''' <summary>
    ''' 指定されたCRamを指定されたインデックスに挿入します。
    ''' </summary>
    ''' <param name="index"></param>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
        ' index may be 0 to Count; Count appends at the end.
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' 指定されたCRamを削除します。
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal value As CRam)
        ' Removes only the first match; CollectionBase throws ArgumentException when value is not
        ' in the list.
        List.Remove(value)
    End Sub

    ''' <summary>
    ''' CRamList内の指定されたセル情報が存在するか返します。
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal value As CRam) As Boolean
        Return (List.Contains(value))
    End Function

    ''' <summary>
    ''' クラス内の現在の値を複製します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CRamList
        Dim objNewInfo As New CRamList
        ' Keeps item order, which Equals depends on because it compares by position.
        For Lp As Integer = 0 To Me.Count - 1
            objNewInfo.Add(Me(Lp).Copy)
        Next
        Return objNewInfo
    End Function

    ''' <summary>
    ''' 各項目が同じ内容であるか判定
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CRamList) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        If objInfo.Count <> Me.Count Then
            Return False
        End If
        For Lp As Integer = 0 To Me.Count - 1
            ' Compares by position, so the same items in another order give False; two empty lists
            ' are equal.
            If Not objInfo(Lp).Equals(Me(Lp)) Then
                Return False
            End If
        Next
        Return True
    End Function
End Class
End Namespace
