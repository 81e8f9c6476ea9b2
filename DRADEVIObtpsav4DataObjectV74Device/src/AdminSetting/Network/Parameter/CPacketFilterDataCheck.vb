' Holds a pair of text counts and a list of integer indexes, created as empty strings and an empty
' list that is not Nothing. Setting IndexList adds the given integers after those already in the
' owned list rather than replacing the list, and Copy builds a new instance carrying the same
' count texts and its own list filled with this instance's indexes in order.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' [IPsec]ルールの値を一時的に保存する構造体
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="PacketFilterDataCheck")> _
    Public Class CPacketFilterDataCheck
        ''' <summary>
        ''' Text-only counts; nothing in this class converts them or relates them to the number of
        ''' indexes held.
        ''' </summary>
        Private myTotalCount As String
        ''' <summary>
        ''' 全件数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TotalCount() As String
            Get
                Return Me.myTotalCount
            End Get
            Set(ByVal Value As String)
                Me.myTotalCount = Value
            End Set
        End Property

        Private myArraySize As String
        ''' <summary>
        ''' 配列の数に対する要素の数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ArraySize() As String
            Get
                Return Me.myArraySize
            End Get
            Set(ByVal Value As String)
                Me.myArraySize = Value
            End Set
        End Property

        Private myIndexList As List(Of Integer)
        ''' <summary>
        ''' インデックスリスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IndexList() As List(Of Integer)
            Get
                Return Me.myIndexList
            End Get
            Set(ByVal Value As List(Of Integer))
                ' The setter appends: starting from [3] and assigning [3, 8] gives [3, 3, 8]. A
                ' Nothing argument makes the For Each loop throw.
                For Each idx As Integer In Value
                    Me.myIndexList.Add(idx)
                Next
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.myIndexList = New List(Of Integer)
            Me.myTotalCount = ""
            Me.myArraySize = ""
            Me.myIndexList = New List(Of Integer)
        End Sub

        ''' <summary>
        ''' インスタンスのコピーを作成する。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPacketFilterDataCheck
            Dim objNew As New CPacketFilterDataCheck
            objNew.ArraySize = Me.ArraySize
            objNew.TotalCount = Me.TotalCount
            ' Transfers each index in order into the copy's separate list; an empty source leaves
            ' the loop from 0 to -1 without a pass.
            For index As Integer = 0 To Me.IndexList.Count - 1
                objNew.IndexList.Add(Me.IndexList.Item(index))
            Next
            Return objNew
        End Function

    End Class
End Namespace
