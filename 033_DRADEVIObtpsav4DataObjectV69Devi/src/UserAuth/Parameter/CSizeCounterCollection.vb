' CSizeCounter holds a size code and a count as text, and CSizeCounterCollection gathers such
' records in an ordered, XML-serializable list. The record's constructor sets both fields to "",
' and its Equals compares them as ordinal, case-sensitive text. The collection's Copy clones each
' entry through CSizeCounter.Copy. Its Equals requires the same length and pairwise-equal entries
' in the same order.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' Namespace:DataObjectV69.Device.UserAuth.Parameter
    ''' Class Name:CSizeCounter
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.UserAuth.Parameter")> _
    Public Class CSizeCounter
        ''' <summary>
        ''' SizeCode Property
        ''' </summary>
        Public Property SizeCode() As String
            Set(ByVal value As String)
                Me.mySizeCode = value
            End Set
            Get
                Return Me.mySizeCode
            End Get
        End Property
        Private mySizeCode As String

        ''' <summary>
        ''' Count Property
        ''' </summary>
        Public Property Count() As String
            Set(ByVal value As String)
                Me.myCount = value
            End Set
            Get
                Return Me.myCount
            End Get
        End Property
        Private myCount As String

        ''' <summary>
        ''' 生成処理
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' The fields start as "" so that Equals can call Equals on them without a Nothing
            ' check.
            Me.mySizeCode = ""
            Me.myCount = ""
        End Sub


        Public Function Copy() As CSizeCounter

            ' Both fields are immutable strings, so the new instance shares no mutable state with
            ' this one.
            Dim tmpCSizeCounter As New CSizeCounter

            With tmpCSizeCounter
                .SizeCode = Me.SizeCode()
                .Count = Me.Count()
            End With

            Return tmpCSizeCounter
        End Function


        ''' <summary>
        ''' オブジェクト比較
        ''' </summary>
        ''' <param name="objInfo">判定するオブジェクト</param>
        ''' <returns>True = 同じ/False = 異なる</returns>
        Public Overloads Function Equals(ByVal objInfo As CSizeCounter) As Boolean
            'パラメータ判定
            With objInfo
                ' objInfo must not be Nothing. Count is compared as text, so "5" and "05" differ.
                If Me.SizeCode().Equals(.SizeCode()) = False Then Return False
                If Me.Count().Equals(.Count()) = False Then Return False
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' CSizeCounterCollectionクラス＿メンバ定義
    ''' </summary>
    ''' <remarks>SizeCounterの情報をリストにまとめるクラス</remarks>
    <XmlType(Namespace:="DataObjectV69.Device.UserAuth.Parameter")> _
    Public Class CSizeCounterCollection
        Inherits System.Collections.CollectionBase

        '/**************************************************************/
        ' 機能      : CSizeCounterCollectionクラス＿メソッドの定義
        ' 機能説明  : 
        '  CSizeCounterCollectionクラス＿メンバの一覧
        '/**************************************************************/
#Region "CSizeCounterCollectionクラス＿メソッドの定義"

        Default Public Property Item(ByVal index As Integer) As CSizeCounter
            Get
                ' Items are stored untyped in CollectionBase's inner list and cast back on read.
                Return CType(List(index), CSizeCounter)
            End Get
            Set(ByVal value As CSizeCounter)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CSizeCounter) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CSizeCounter) As Integer
            ' IndexOf, Remove and Contains match by reference, since CSizeCounter's Equals is an
            ' Overloads and Object.Equals is not overridden.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, _
        ByVal value As CSizeCounter)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CSizeCounter)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CSizeCounter) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Copy　
        ''' </summary>
        Public Function Copy() As CSizeCounterCollection
            Dim posList As New CSizeCounterCollection

            Dim index As Integer
            For index = 0 To Me.Count - 1
                ' Each entry is rebuilt through its own Copy, keeping the order, so the new list
                ' holds no entry object of this list.
                posList.Add(Me.Item(index).Copy)
            Next
            Return posList
        End Function

        ''' <summary>
        ''' オブジェクト比較
        ''' </summary>
        ''' <param name="objInfo">判定するオブジェクト</param>
        ''' <returns>True = 同じ/False = 異なる</returns>
        Public Overloads Function Equals(ByVal objInfo As CSizeCounterCollection) As Boolean
            Dim index As Integer

            ' Nothing, or a list of a different length, is unequal. Otherwise entries are compared
            ' pairwise, so the same counters in another order differ.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For index = 0 To Me.Count - 1
                If objInfo(index).Equals(Me.Item(index)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

#End Region

    End Class
End Namespace
