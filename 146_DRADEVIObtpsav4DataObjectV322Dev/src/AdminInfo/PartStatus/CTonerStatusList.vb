' Describes toner per color. CTonerStatus holds the color, presence, status, give-up flag and
' remaining level as strings. CTonerStatusList keeps them as a typed CollectionBase for XML
' serialization under the PartStatus namespace. Every string starts empty, so Equals, which calls
' Equals on this object's values, can run on a new object. The list's Copy duplicates each element
' through CTonerStatus.Copy. The list's Equals compares the count and then each position with the
' element's typed Equals.
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
    <XmlType(Namespace:="DataObjectV322.Device.AdminInfo.PartStatus")> _
    Public Class CTonerStatus
#Region "Constructor"
        ''' <summary>プロパティ値の初期化を行う</summary>
        ''' <remarks>
        ''' Color,Exist,Status,TemporaryRescue,LevelPerを初期化する
        ''' </remarks>
        Public Sub New()
            ' All five values are set to empty text, so none of them is Nothing on a new object.
            Me.myColor = ""
            Me.myExist = ""
            Me.myStatus = ""
            Me.myTemporaryRescue = ""
            Me.myLevelPer = ""
        End Sub
#End Region

#Region "Property"
        ''' <summary>色</summary>
        Private myColor As String = ""
        ''' <summary>色</summary>
        ''' <remarks>
        ''' 定義されている値は以下
        ''' Black - 黒
        ''' Magenta - 淡紅
        ''' Yellow - 黄
        ''' Cyan - シアン
        ''' </remarks>
        Public Property Color() As String
            Get
                Return (Me.myColor)
            End Get
            Set(ByVal value As String)
                ' Color is free text compared ordinally, so "black" would not match "Black" in
                ' Equals.
                Me.myColor = value
            End Set
        End Property

        ''' <summary>トナー有無</summary>
        Private myExist As String = ""
        ''' <summary>トナー有無</summary>
        ''' <remarks>
        ''' 値のセット
        ''' true - トナーあり
        ''' false - トナーなし
        ''' </remarks>
        Public Property Exist() As String
            Get
                Return (Me.myExist)
            End Get
            Set(ByVal value As String)
                Me.myExist = value
            End Set
        End Property

        ''' <summary>ステータス</summary>
        Private myStatus As String = ""
        ''' <summary>ステータス</summary>
        ''' <remarks>
        ''' 使われていない
        ''' Empty指定の場合はTrueの"黒"を返却
        ''' その他は""
        ''' </remarks>
        Public Property Status() As String
            Get
                Return (Me.myStatus)
            End Get
            Set(ByVal value As String)
                Me.myStatus = value
            End Set
        End Property

        '<Mod50>
        ''' <summary>ギブアップ状態の有無</summary>
        Private myTemporaryRescue As String = ""
        ''' <summary>ギブアップ状態の有無</summary>
        ''' <remarks>
        ''' 値のセット
        ''' true - ギブアップ状態
        ''' false - 正常状態
        ''' </remarks>
        Public Property TemporaryRescue() As String
            Get
                Return (Me.myTemporaryRescue)
            End Get
            Set(ByVal value As String)
                Me.myTemporaryRescue = value
            End Set
        End Property
        '</Mod50>

        '<Mod50.01>
        ''' <summary>トナー残量（%）</summary>
        Private myLevelPer As String = ""
        ''' <summary>トナー残量（%）</summary>
        ''' <remarks>
        ''' ・現在のトナー残量が返却されます。
        ''' ・LevelPerの値は5%単位です。
        '''    0、5、10、15、･･･、95、100
        ''' 残量が0%の場合でも"0"がセットされます。
        ''' ・LevelPerは現在のトナー残量が正常に取得出来る
        ''' Dradevio系モデルのみで取得可能です。
        ''' 未対応モデルの場合、及び取得失敗した
        ''' 場合は空文字が返却されます。
        ''' </remarks>
        Public Property LevelPer() As String
            Get
                Return (Me.myLevelPer)
            End Get
            Set(ByVal value As String)
                ' LevelPer keeps "" when no level is available and "0" for an empty toner. Equals
                ' treats these as different: a reading of "0" against one of "" returns False.
                Me.myLevelPer = value
            End Set
        End Property
        '</Mod50.01>

#End Region

#Region "Method"
        ''' <summary>コピー生成処理</summary>
        ''' <returns>複製したCTonerStatusオブジェクト</returns>
        Public Function Copy() As CTonerStatus
            Dim obj As CTonerStatus
            Dim temp As New CTonerStatus

            ' Every field is a string, so these assignments copy the whole object.
            With temp
                .Color = Me.Color
                .Exist = Me.Exist
                .Status = Me.Status
                .TemporaryRescue = Me.TemporaryRescue
                .LevelPer = Me.LevelPer
            End With

            obj = temp
            temp = Nothing

            Return (obj)
        End Function

        ''' <summary>Equals</summary>
        ''' <param name="objInfo">比較するCTonerStatusオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Shadows Function Equals(ByVal objInfo As CTonerStatus) As Boolean
            ' objInfo must not be Nothing. A Nothing value on this object throws, while Nothing on
            ' objInfo only fails that check.
            With objInfo
                If Me.Color.Equals(.Color) = False Then
                    Return (False)
                End If
                If Me.Exist.Equals(.Exist) = False Then
                    Return (False)
                End If
                If Me.Status.Equals(.Status) = False Then
                    Return (False)
                End If
                If Me.TemporaryRescue.Equals(.TemporaryRescue) = False Then
                    Return (False)
                End If
                ' Because LevelPer is compared, readings of "45" and "50" are unequal even when
                ' every other field matches.
                If Me.LevelPer.Equals(.LevelPer) = False Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function
#End Region
    End Class

    <XmlType(Namespace:="DataObjectV322.Device.AdminInfo.PartStatus")> _
    Public Class CTonerStatusList
        Inherits System.Collections.CollectionBase

#Region "Method"
        ''' <summary>インデックス指定されたアイテム取得/設定</summary>
        Default Public Property Item(ByVal index As Integer) As CTonerStatus
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List.Item(index), CTonerStatus)
            End Get
            Set(ByVal Value As CTonerStatus)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>オブジェクトの追加</summary>
        ''' <param name="value">追加するオブジェクト</param>
        ''' <returns>追加されたオブジェクトのインデックス</returns>
        Public Function Add(ByVal value As CTonerStatus) As Integer
            ' Nothing is rejected with ArgumentNullException by CollectionBase.
            Return List.Add(value)
        End Function

        ''' <summary>オブジェクトのインデックス取得</summary>
        ''' <param name="value">オブジェクト</param>
        ''' <returns>インデックス</returns>
        Public Function IndexOf(ByVal value As CTonerStatus) As Integer
            ' The lookup is by reference, so a field-for-field equal copy returns -1.
            Return List.IndexOf(value)
        End Function

        ''' <summary>オブジェクトの挿入</summary>
        ''' <param name="index">挿入位置のインデックス</param>
        ''' <param name="value">挿入するオブジェクト</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTonerStatus)
            List.Insert(index, value)
        End Sub

        ''' <summary>オブジェクトの削除</summary>
        ''' <param name="value">削除するオブジェクト</param>
        Public Sub Remove(ByVal value As CTonerStatus)
            ' An instance not in the list causes ArgumentException.
            List.Remove(value)
        End Sub

        ''' <summary>オブジェクトの存在確認</summary>
        ''' <param name="value">調べるオブジェクト</param>
        '''<returns>存在している場合に True</returns>
        Public Function Contains(ByVal value As CTonerStatus) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>コピー生成処理</summary>
        ''' <returns>複製したCTonerStatusListオブジェクト</returns>
        Public Function Copy() As CTonerStatusList
            Dim obj As New CTonerStatusList

            ' Each element is copied through CTonerStatus.Copy, preserving order; an empty list
            ' yields an empty list.
            For intLoopCounter As Integer = 0 To Me.Count - 1
                obj.Add(Me.Item(intLoopCounter).Copy)
            Next

            Return (obj)
        End Function

        ''' <summary>Equals</summary>
        ''' <param name="objInfo">比較するCTonerStatusListオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Shadows Function Equals(ByVal objInfo As CTonerStatusList) As Boolean
            ' A Nothing argument gives False; two empty lists compare equal.
            If objInfo Is Nothing Then
                Return (False)
            End If

            If objInfo.Count <> Me.Count Then
                Return (False)
            End If

            For intLoopCounter As Integer = 0 To Count - 1
                ' Elements are matched by index only, so the same colors in another order give
                ' False.
                If objInfo.Item(intLoopCounter).Equals(Me.Item(intLoopCounter)) = False Then
                    Return (False)
                End If
            Next

            Return (True)
        End Function
#End Region

    End Class

End Namespace
