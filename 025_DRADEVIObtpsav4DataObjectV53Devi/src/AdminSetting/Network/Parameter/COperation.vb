Imports System.Xml.Serialization
Namespace AdminSetting.Network.Parameter
    ''' <summary>
    '''Network/nIPP
    '''Parameterの定義(選択可能なオペレーション)
    ''' </summary>
    <XmlTypeAttribute(TypeName:="Operation")> _
    Public Class COperation
#Region "Constant"
        '''<summary>印刷データの送信</summary>
        Public Const OperationType_PrintJob As String = "PrintJob"
        '''<summary>ジョブ情報の検証</summary>
        Public Const OperationType_ValidateJob As String = "ValidateJob"
        '''<summary>ジョブの中止</summary>
        Public Const OperationType_CancelJob As String = "CancelJob"
        '''<summary>ジョブプロパティの取得</summary>
        Public Const OperationType_GetJobAttributes As String = "GetJobAttributes"
        '''<summary>複数のジョブの一覧を取得</summary>
        Public Const OperationType_GetJobs As String = "GetJobs"
        '''<summary>プリンターの状態を取得</summary>
        Public Const OperationType_GetPrinterAttributes As String = "GetPrinterAttributes"
#End Region

#Region "Enum"
#End Region

#Region "Field"
        ''' <summary>
        ''' Type holds one of the OperationType_ constants as text. The setter accepts any string,
        ''' and the constructor leaves Type empty, which matches none of them. Enable holds Boolean
        ''' text for IsEnable.
        ''' </summary>
        Private myIndex As String
        Private myType As String
        Private myEnable As String
#End Region

#Region "Property"
        '-----------------------------------------------------------------------
        '機能:インデックス番号
        '備考:String型
        '-----------------------------------------------------------------------
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能:選択可能なオペレーション ※左からチェックボックスのある順番に
        '備考:String型
        '-----------------------------------------------------------------------
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能:Enable
        '備考:String型
        '-----------------------------------------------------------------------
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

#End Region

#Region "Constructor"
        '-----------------------------------------------------------------------
        '機能:コンストラクタ
        '備考:なし
        '-----------------------------------------------------------------------
        Public Sub New()
            ' Enable starts as "False" so IsEnable reads False instead of throwing on empty text.
            ' Index and Type start empty, not Nothing, as Equals needs.
            Me.myIndex = ""
            Me.myType = ""
            Me.myEnable = Boolean.FalseString
        End Sub
#End Region

#Region "Method"
        '-----------------------------------------------------------------------
        '機能:コピー
        '引数:なし
        '戻値:COperation型のオブジェクト
        '-----------------------------------------------------------------------
        Public Function Copy() As COperation
            ' All fields are immutable strings, so the copy is independent of this operation.
            Dim _cOperation As New COperation
            With _cOperation
                .Index = Me.Index
                .Type = Me.Type
                .Enable = Me.Enable
            End With
            Return _cOperation
        End Function
        '-----------------------------------------------------------------------
        '機能:クラスの内容が一致しているかを調べる
        '引数:[IN]objInfo:調べる対象のオブジェクト
        '戻値:一致している場合、true
        '-----------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As COperation) As Boolean
            With objInfo
                ' objInfo must be non-Nothing. All three values compare ordinally, so "PrintJob"
                ' and "printjob" differ, as do "True" and "true".
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Enable.Equals(.Enable) Then Return False
            End With
            Return True
        End Function
        '-----------------------------------------------------------------------
        '機能:Enable
        '備考:Boolen型としてのプロパティ
        '-----------------------------------------------------------------------
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True"/"False" and numeric text, where "0" is False. Any other
                ' text, including "", throws InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' The Boolean is stored as "True" or "False", so the saved XML keeps the spelling
                ' the constructor uses.
                Me.myEnable = Value
            End Set
        End Property

#End Region
    End Class


    ''' <summary>
    '''Network/nIPP
    '''Parameterの定義(選択可能なオペレーションのList)
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="OperationList")> _
    Public Class COperationList
        Inherits System.Collections.CollectionBase
#Region "Method"
        '-----------------------------------------------------------------------
        '機能: コンストラクタ
        '引数: なし
        '戻値: なし
        '備考: 
        '-----------------------------------------------------------------------
        Public Sub New()
            MyBase.New()
        End Sub
        '-----------------------------------------------------------------------
        '機能: インデクサ
        '引数: index
        '戻値: COperation
        '備考: 
        '-----------------------------------------------------------------------
        Default Public Property Item(ByVal index As Integer) As COperation
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(Me.List(index), COperation)
            End Get
            Set(ByVal value As COperation)
                Me.List(index) = value
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能: add 
        '引数: COperation
        '戻値: index
        '備考: 
        '-----------------------------------------------------------------------
        Public Function Add(ByVal value As COperation) As Integer
            ' Nothing is rejected with ArgumentNullException, here as in Insert and the Item
            ' setter. The return value is the new operation's position.
            Return Me.List.Add(value)
        End Function
        '-----------------------------------------------------------------------
        '機能: インデックス検索メソッド 
        '引数: COperation
        '戻値: index
        '備考: 
        '-----------------------------------------------------------------------
        Public Function IndexOf(ByVal value As COperation) As Integer
            ' IndexOf, Remove and Contains match by reference through Object.Equals, because the
            ' typed Equals is an overload. A field-equal copy of an operation is not found.
            Return Me.List.IndexOf(value)
        End Function
        '-----------------------------------------------------------------------
        '機能: インサートメソッド
        '引数: COperation
        '戻値: 
        '備考: 
        '-----------------------------------------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As COperation)
            Me.List.Insert(index, value)
        End Sub
        '-----------------------------------------------------------------------
        '機能: 指定したオブジェクトの削除
        '引数: COperation
        '戻値: 
        '備考: 
        '-----------------------------------------------------------------------
        Public Sub Remove(ByVal value As COperation)
            ' Throws ArgumentException when value is not in the list.
            Me.List.Remove(value)
        End Sub
        '-----------------------------------------------------------------------
        '機能: 指定したオブジェクトが格納されているか確認 
        '引数: COperation
        '戻値: ture or false
        '備考: 
        '-----------------------------------------------------------------------
        Public Function Contains(ByVal value As COperation) As Boolean
            Return Me.List.Contains(value)
        End Function
        '-----------------------------------------------------------------------
        '機能: コピー 
        '引数: 
        '戻値: COperationList
        '備考: 
        '-----------------------------------------------------------------------
        Public Function Copy() As COperationList
            Dim _cOperationList As New COperationList
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Each operation is copied in order, so enabling or disabling one in the copy
                ' leaves this list unchanged.
                _cOperationList.Add(Me.Item(i).Copy)
            Next
            Return _cOperationList
        End Function
        '-----------------------------------------------------------------------
        '機能: クラスの内容が一致しているかを確認する、
        '引数: 一致している場合はTrue
        '戻値: 
        '備考: 
        '-----------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As COperationList) As Boolean
            ' Nothing or a different Count returns False first. After that, operations must match
            ' position by position, so a reordered list is unequal, and two empty lists are equal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function
        '-----------------------------------------------------------------------
        '機能: "オペレーション"に一致する要素を返す 
        '引数: String
        '戻値: COperation
        '備考: 
        '-----------------------------------------------------------------------
        Public Function GetItemByType(ByVal _Type As String) As COperation
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' The first operation whose Type matches exactly wins, and the result is Nothing
                ' when none does. The stored instance is returned, so setting IsEnable on it
                ' changes this list.
                If Me.Item(i).Type = _Type Then
                    Return Me.Item(i)
                End If
            Next
            Return Nothing
        End Function
        '-----------------------------------------------------------------------
        '機能: "インデックス番号"に一致する要素を返す 
        '引数: String
        '戻値: COperation
        '備考: 
        '-----------------------------------------------------------------------
        Public Function GetItemByIndex(ByVal _Index As String) As COperation
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' The first operation whose Index matches exactly wins, so with duplicate Index
                ' values later ones are unreachable here. The result is Nothing when none matches,
                ' and the stored instance is returned, not a copy.
                If Me.Item(i).Index = _Index Then
                    Return Me.Item(i)
                End If
            Next
            Return Nothing
        End Function

#End Region
    End Class
End Namespace
