' Models each paper feed tray as a CFeedTrayStatus, made of text fields plus a nested
' CTrayStatusPaperSize. CFeedTrayStatusList, a typed CollectionBase, collects them for XML
' serialization under the PartStatus namespace. The tray constructor creates the nested paper
' size, whose field has no initializer, so a fresh tray has no Nothing values. Copy on the list
' copies each tray, which in turn copies its paper size, so the copied trays and paper sizes are
' new instances. Equals on the list checks the count and then each position with the tray's typed
' Equals, which itself goes on into the paper size.
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
    '<Mod50>
    <XmlType(Namespace:="DataObjectV322.Device.AdminInfo.PartStatus")> _
    Public Class CFeedTrayStatus
#Region "Constructor"
        ''' <summary>プロパティ値の初期化を行う</summary>
        ''' <remarks>
        ''' Type,Name,PaperStatus,PaperSize,PaperType,Remain,TemporaryRescueを初期化する
        ''' </remarks>
        Public Sub New()
            Me.myType = ""
            Me.myName = ""
            Me.myPaperStatus = ""
            ' This is the only place PaperSize gets a value. Copy and Equals both call methods on
            ' it, so a tray whose PaperSize was set to Nothing throws there.
            Me.myPaperSize = New CTrayStatusPaperSize
            Me.myPaperType = ""
            Me.myRemain = ""
            Me.myTemporaryRescue = ""
        End Sub
#End Region

#Region "Property"
        ''' <summary>機能識別コード</summary>
        Private myType As String = ""
        ''' <summary>機能識別コード</summary>
        Public Property Type() As String
            Get
                Return (Me.myType)
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

        ''' <summary>給紙段名称</summary>
        Private myName As String = ""
        ''' <summary>給紙段名称</summary>
        Public Property Name() As String
            Get
                Return (Me.myName)
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        ''' <summary>紙の有無</summary>
        Private myPaperStatus As String = ""
        ''' <summary>紙の有無</summary>
        Public Property PaperStatus() As String
            Get
                Return (Me.myPaperStatus)
            End Get
            Set(ByVal value As String)
                Me.myPaperStatus = value
            End Set
        End Property

        ''' <summary>セット用紙</summary>
        Private myPaperSize As CTrayStatusPaperSize
        ''' <summary>セット用紙</summary>
        Public Property PaperSize() As CTrayStatusPaperSize
            Get
                Return (Me.myPaperSize)
            End Get
            Set(ByVal value As CTrayStatusPaperSize)
                ' The setter stores the reference as given. Callers that pass one
                ' CTrayStatusPaperSize to several trays see later changes through all of them.
                Me.myPaperSize = value
            End Set
        End Property

        ''' <summary>用紙種情報</summary>
        Private myPaperType As String = ""
        ''' <summary>用紙種情報</summary>
        Public Property PaperType() As String
            Get
                Return (Me.myPaperType)
            End Get
            Set(ByVal value As String)
                Me.myPaperType = value
            End Set
        End Property

        '<Mod50.01>
        ''' <summary>残量（%）</summary>
        Private myRemain As String = ""
        ''' <summary>残量（%）</summary>
        Public Property Remain() As String
            Get
                Return (Me.myRemain)
            End Get
            Set(ByVal value As String)
                ' Remain holds a percentage as text and is compared as a string, so "5" and "05"
                ' count as different.
                Me.myRemain = value
            End Set
        End Property
        '</Mod50.01>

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
#End Region

#Region "Method"
        ''' <summary>コピー生成処理</summary>
        ''' <returns>複製したCFeedTrayStatusオブジェクト</returns>
        Public Function Copy() As CFeedTrayStatus
            ' obj receives the finished instance; setting temp to Nothing afterwards does not
            ' touch it.
            Dim obj As CFeedTrayStatus
            Dim temp As New CFeedTrayStatus

            With temp
                .Type = Me.Type
                .Name = Me.Name
                .PaperStatus = Me.PaperStatus
                ' The paper size is duplicated by CTrayStatusPaperSize.Copy, which also copies its
                ' Dimension, so the copy gets its own nested objects.
                .PaperSize = Me.PaperSize.Copy
                .PaperType = Me.PaperType
                .Remain = Me.Remain
                .TemporaryRescue = Me.TemporaryRescue
            End With

            obj = temp
            temp = Nothing

            Return (obj)
        End Function

        ''' <summary>Equals</summary>
        ''' <param name="objInfo">比較するCFeedTrayStatusオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Shadows Function Equals(ByVal objInfo As CFeedTrayStatus) As Boolean
            ' objInfo must not be Nothing. The checks stop at the first mismatch, in declaration
            ' order.
            With objInfo
                If Me.Type.Equals(.Type) = False Then
                    Return (False)
                End If
                If Me.Name.Equals(.Name) = False Then
                    Return (False)
                End If
                If Me.PaperStatus.Equals(.PaperStatus) = False Then
                    Return (False)
                End If
                ' This calls the typed CTrayStatusPaperSize.Equals, which throws if
                ' objInfo.PaperSize is Nothing. The string checks differ: there a Nothing argument
                ' just gives False.
                If Me.PaperSize.Equals(.PaperSize) = False Then
                    Return (False)
                End If
                If Me.PaperType.Equals(.PaperType) = False Then
                    Return (False)
                End If
                If Me.Remain.Equals(.Remain) = False Then
                    Return (False)
                End If
                If Me.TemporaryRescue.Equals(.TemporaryRescue) = False Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function
#End Region
    End Class
    '</Mod50>

    <XmlType(Namespace:="DataObjectV322.Device.AdminInfo.PartStatus")> _
    Public Class CFeedTrayStatusList
        Inherits System.Collections.CollectionBase

#Region "Method"
        ''' <summary>インデックス指定されたアイテム取得/設定</summary>
        Default Public Property Item(ByVal index As Integer) As CFeedTrayStatus
            Get
                ' The index must be 0 to Count - 1, or the underlying list throws
                ' ArgumentOutOfRangeException.
                Return CType(List.Item(index), CFeedTrayStatus)
            End Get
            Set(ByVal Value As CFeedTrayStatus)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>オブジェクトの追加</summary>
        ''' <param name="value">追加するオブジェクト</param>
        ''' <returns>追加されたオブジェクトのインデックス</returns>
        Public Function Add(ByVal value As CFeedTrayStatus) As Integer
            ' Nothing is rejected by CollectionBase with ArgumentNullException. The result is the
            ' index of the appended tray.
            Return List.Add(value)
        End Function

        ''' <summary>オブジェクトのインデックス取得</summary>
        ''' <param name="value">オブジェクト</param>
        ''' <returns>インデックス</returns>
        Public Function IndexOf(ByVal value As CFeedTrayStatus) As Integer
            ' The lookup uses reference equality, so a tray equal only by field values returns -1.
            Return List.IndexOf(value)
        End Function

        ''' <summary>オブジェクトの挿入</summary>
        ''' <param name="index">挿入位置のインデックス</param>
        ''' <param name="value">挿入するオブジェクト</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CFeedTrayStatus)
            ' The index may equal Count to append at the end; larger or negative values throw
            ' ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub

        ''' <summary>オブジェクトの削除</summary>
        ''' <param name="value">削除するオブジェクト</param>
        Public Sub Remove(ByVal value As CFeedTrayStatus)
            ' A tray instance that is not in the list causes CollectionBase to throw
            ' ArgumentException.
            List.Remove(value)
        End Sub

        ''' <summary>オブジェクトの存在確認</summary>
        ''' <param name="value">調べるオブジェクト</param>
        '''<returns>存在している場合に True</returns>
        Public Function Contains(ByVal value As CFeedTrayStatus) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>コピー生成処理</summary>
        ''' <returns>複製したCFeedTrayStatusListオブジェクト</returns>
        Public Function Copy() As CFeedTrayStatusList
            ' An empty list gives an empty copy. Otherwise each position receives a new tray made
            ' by CFeedTrayStatus.Copy.
            Dim obj As New CFeedTrayStatusList

            For intLoopCounter As Integer = 0 To Me.Count - 1
                obj.Add(Me.Item(intLoopCounter).Copy)
            Next

            Return (obj)
        End Function

        ''' <summary>Equals</summary>
        ''' <param name="objInfo">比較するCFeedTrayStatusListオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Shadows Function Equals(ByVal objInfo As CFeedTrayStatusList) As Boolean
            ' A Nothing argument gives False here rather than throwing, unlike the element-level
            ' Equals.
            If objInfo Is Nothing Then
                Return (False)
            End If

            If objInfo.Count <> Me.Count Then
                Return (False)
            End If

            For intLoopCounter As Integer = 0 To Count - 1
                ' Order matters: trays are compared only at matching indexes, so a reordered list
                ' is unequal.
                If objInfo.Item(intLoopCounter).Equals(Me.Item(intLoopCounter)) = False Then
                    Return (False)
                End If
            Next

            Return (True)
        End Function
#End Region
    End Class

End Namespace
