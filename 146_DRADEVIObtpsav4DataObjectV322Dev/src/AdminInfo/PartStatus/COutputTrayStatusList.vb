' Holds output tray states. COutputTray pairs a tray type with its status, both strings whose
' known values are listed on the properties. COutputTrayStatusList collects them as a typed
' CollectionBase for XML serialization under the PartStatus namespace. The list's Copy copies each
' tray through COutputTray.Copy, and its Equals checks the count and then compares trays position
' by position. IndexOf, Contains and Remove match on instance identity, not on the field values
' that Equals compares.
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
    <XmlType(Namespace:="DataObjectV322.Device.AdminInfo.PartStatus")> _
    Public Class COutputTray
#Region "Constructor"
        ''' <summary>プロパティ値の初期化を行う</summary>
        ''' <remarks>
        ''' Type,Statusを初期化する
        ''' </remarks>
        Public Sub New()
            ' Both values start as empty text, which is not one of the listed values, and never as
            ' Nothing.
            Me.myType = ""
            Me.myStatus = ""
        End Sub
#End Region

#Region "Property"
        ''' <summary>排紙トレイ件名</summary>
        Private myType As String = ""
        ''' <summary>排紙トレイ件名</summary>
        ''' <remarks>
        ''' 定義されている値は以下
        ''' FlatTray - メイントレイ
        ''' Finisher - フィニッシャー
        ''' SbFinisher - 製本用フィニッシャー
        ''' </remarks>
        Public Property Type() As String
            Get
                Return (Me.myType)
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

        ''' <summary>trayの状態</summary>
        Private myStatus As String = ""
        ''' <summary>trayの状態</summary>
        ''' <remarks>
        ''' 定義されている値は以下
        ''' NotSpecified - 未指定（正常状態）
        ''' FullSetStacker - フルセットスタッカー
        ''' MainTrayOpen - メイントレイ開
        ''' FinisherOpen - フィニッシャー開
        ''' </remarks>
        Public Property Status() As String
            Get
                Return (Me.myStatus)
            End Get
            Set(ByVal value As String)
                ' Values outside the listed set are stored as given; nothing here validates them.
                Me.myStatus = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>コピー生成処理</summary>
        ''' <returns>複製したCOutputTrayオブジェクト</returns>
        Public Function Copy() As COutputTray
            Dim obj As COutputTray
            Dim temp As New COutputTray

            With temp
                .Type = Me.Type
                .Status = Me.Status
            End With

            obj = temp
            temp = Nothing

            Return (obj)
        End Function

        ''' <summary>Equals</summary>
        ''' <param name="objInfo">比較するCOutputTrayオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Shadows Function Equals(ByVal objInfo As COutputTray) As Boolean
            ' objInfo must not be Nothing; both checks are ordinal string comparisons.
            With objInfo
                If Me.Type.Equals(.Type) = False Then
                    Return (False)
                End If
                If Me.Status.Equals(.Status) = False Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function
#End Region
    End Class

    <XmlType(Namespace:="DataObjectV322.Device.AdminInfo.PartStatus")> _
    Public Class COutputTrayStatusList
        Inherits System.Collections.CollectionBase

#Region "Method"
        ''' <summary>インデックス指定されたアイテム取得/設定</summary>
        Default Public Property Item(ByVal index As Integer) As COutputTray
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List.Item(index), COutputTray)
            End Get
            Set(ByVal Value As COutputTray)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>オブジェクトの追加</summary>
        ''' <param name="value">追加するオブジェクト</param>
        ''' <returns>追加されたオブジェクトのインデックス</returns>
        Public Function Add(ByVal value As COutputTray) As Integer
            ' CollectionBase throws ArgumentNullException for Nothing, so the list holds no
            ' Nothing entries.
            Return List.Add(value)
        End Function

        ''' <summary>オブジェクトのインデックス取得</summary>
        ''' <param name="value">オブジェクト</param>
        ''' <returns>インデックス</returns>
        Public Function IndexOf(ByVal value As COutputTray) As Integer
            ' The search uses reference equality and returns -1 when the instance is absent.
            Return List.IndexOf(value)
        End Function

        ''' <summary>オブジェクトの挿入</summary>
        ''' <param name="index">挿入位置のインデックス</param>
        ''' <param name="value">挿入するオブジェクト</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As COutputTray)
            List.Insert(index, value)
        End Sub

        ''' <summary>オブジェクトの削除</summary>
        ''' <param name="value">削除するオブジェクト</param>
        Public Sub Remove(ByVal value As COutputTray)
            ' Removing an absent instance throws ArgumentException.
            List.Remove(value)
        End Sub

        ''' <summary>オブジェクトの存在確認</summary>
        ''' <param name="value">調べるオブジェクト</param>
        '''<returns>存在している場合に True</returns>
        Public Function Contains(ByVal value As COutputTray) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>コピー生成処理</summary>
        ''' <returns>複製したCOutputTrayStatusListオブジェクト</returns>
        Public Function Copy() As COutputTrayStatusList
            Dim obj As New COutputTrayStatusList
            ' An empty list gives an empty copy. Otherwise the copy has new tray instances in the
            ' same order.
            For intLoopCounter As Integer = 0 To Me.Count - 1
                obj.Add(Me.Item(intLoopCounter).Copy)
            Next
            Return (obj)
        End Function

        ''' <summary>Equals</summary>
        ''' <param name="objInfo">比較するCOutputTrayStatusListオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Shadows Function Equals(ByVal objInfo As COutputTrayStatusList) As Boolean
            ' A Nothing argument gives False rather than throwing.
            If objInfo Is Nothing Then
                Return (False)
            End If

            If objInfo.Count <> Me.Count Then
                Return (False)
            End If

            For intLoopCounter As Integer = 0 To Count - 1
                ' For lists [FlatTray, Finisher] and [Finisher, FlatTray], index 0 already
                ' differs, so the result is False even though both hold the same trays.
                If objInfo.Item(intLoopCounter).Equals(Me.Item(intLoopCounter)) = False Then
                    Return (False)
                End If
            Next

            Return (True)
        End Function
#End Region
    End Class

End Namespace
