' Keeps an ordered list of CAddressRange entries on top of CollectionBase, under the XML type name
' IPAddressRangeList. XmlSerializer reads and writes the elements through the typed indexer and
' Add. Copy and Equals let a caller take a snapshot of the list and later compare it with the
' current list, element by element.
Imports System.Xml.Serialization         'XmlTypeAttribute, XmlIgnoreAttribute
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter          'CVerificationStrength

Namespace UserAuth.Parameter

    ''' <summary>
    ''' IPアドレス範囲指定一覧を管理するクラス
    ''' </summary>
    ''' <remarks>
    ''' IPアドレス範囲指定一覧を管理するクラス
    ''' </remarks>
    <XmlTypeAttribute(TypeName:="IPAddressRangeList")>
    Public Class CIPAddressRangeList
        Inherits System.Collections.CollectionBase

#Region "Constructor/Disposer"
        ''' <summary>
        '''     コンストラクタ
        ''' </summary>
        Public Sub New()
            MyBase.New()

        End Sub

#End Region

#Region "Property"

        Default Public Property Item(ByVal index As Integer) As CAddressRange
            Get
                ' Elements are cast back from the untyped inner list. An index outside 0 to Count
                ' - 1 throws ArgumentOutOfRangeException.
                Return CType(List(index), CAddressRange)
            End Get
            Set(ByVal Value As CAddressRange)
                List(index) = Value
            End Set
        End Property

#End Region

#Region "Method"
        Public Function Add(ByVal value As CAddressRange) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CAddressRange) As Integer
            Return List().IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CAddressRange)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CAddressRange)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAddressRange) As Boolean
            Return List.Contains(value)
        End Function
        ''' <summary>
        '''     オブジェクトコピー
        ''' </summary>
        ''' <returns>オブジェクトのコピーを返します</returns>
        Public Function Copy() As CIPAddressRangeList
            ' Builds a new list that holds the result of each element's own Copy, in the same
            ' order. Adding to or removing from the returned list therefore does not change this
            ' one.
            Dim objClone As New CIPAddressRangeList
            With Me
                For i As Integer = 0 To .Count - 1 Step 1
                    objClone.Add(CType(.Item(i), CAddressRange).Copy)
                Next i
            End With
            Return objClone

        End Function
        ''' <summary>
        '''     コレクションを比較します
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>比較結果が一致すればTrueが返ります</returns>
        Public Overloads Function Equals(ByVal objInfo As CIPAddressRangeList) As Boolean
            ' Comparison is by position. A Nothing argument or a different Count gives False.
            ' Otherwise each pair at the same index must match by CAddressRange.Equals, so [A, B]
            ' and [B, A] differ, while two empty lists are equal.
            If Not objInfo Is Nothing Then
                If objInfo.Count = Me.Count Then
                    For i As Integer = 0 To Me.Count - 1 Step 1
                        If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                            Return False
                        End If
                    Next i
                Else
                    Return False
                End If
            Else
                Return False
            End If
            Return True

        End Function
#End Region

    End Class

End Namespace
