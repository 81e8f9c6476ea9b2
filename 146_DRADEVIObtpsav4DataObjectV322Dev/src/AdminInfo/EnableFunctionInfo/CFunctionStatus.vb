' Describes whether an optional device function is available. CFunctionStatus pairs a function
' code with a status string. CFunctionStatusList is a typed CollectionBase that holds them for XML
' serialization under the type names FunctionStatus and FunctionStatusList. Status starts at
' Status_Unidentifed, and the constants give the known status strings and three function codes.
' IsEnable reduces the status to a Boolean that is True only for the exact text of Status_Enable.
' Both classes offer Copy for a new duplicate and a typed Equals for value comparison; the list
' versions loop over elements and delegate to the element methods.
Imports System.Xml.Serialization

Namespace AdminInfo.EnableFunctionInfo
    ''' <summary>
    ''' TypeName sets the XML type name; no XML namespace is given for this type.
    ''' </summary>
    <XmlType(TypeName:="FunctionStatus")> _
    Public Class CFunctionStatus
#Region "Constant"
        ''' <summary>
        ''' Status values are plain strings, so any text, including values outside these constants,
        ''' can be stored and is compared exactly.
        ''' </summary>
        Public Const Status_WaitReboot As String = "WaitReboot"
        Public Const Status_Enable As String = "Enable"
        Public Const Status_Disable As String = "Disable"
        Public Const Status_NotSupported As String = "NotSupported"
        Public Const Status_Unidentifed As String = "Unidentifed"
        Public Const FunctionCode_FEK1 As String = "LK-101"
        Public Const FunctionCode_FEK2 As String = "LK-102"
        Public Const FunctionCode_FEK3 As String = "LK-103"
#End Region
#Region "Property"
        ''' <summary>機能識別コード</summary>
        Private myFunctionCode As String = ""
        ''' <summary>機能識別コード</summary>
        Public Property FunctionCode() As String
            Get
                Return (Me.myFunctionCode)
            End Get
            Set(ByVal value As String)
                Me.myFunctionCode = value
            End Set
        End Property

        ''' <summary>機能状態</summary>
        Private myStatus As String = Status_Unidentifed
        ''' <summary>機能状態</summary>
        ''' <remarks>
        ''' 未識別状態へは継続可能
        ''' （但し状態遷移下に於いて、未識別状態が発生する事は無い筈）
        ''' </remarks>
        Public Property Status() As String
            Get
                Return (Me.myStatus)
            End Get
            Set(ByVal value As String)
                ' No check is made here, so Nothing is accepted. IsEnable treats Nothing as
                ' disabled, but Equals called on this object would then throw.
                Me.myStatus = value
            End Set
        End Property
#End Region
#Region "Constructor"
        ''' <summary>
        ''' CFunctionStatusクラスのコンストラクタ
        ''' </summary>
        ''' <remarks>
        ''' Status_Unidentifedで初期化
        ''' </remarks>
        Public Sub New()
        End Sub
#End Region
#Region "Method"
        ''' <summary>コピー生成処理</summary>
        ''' <returns>複製したCFunctionStatusオブジェクト</returns>
        Public Function Copy() As CFunctionStatus
            Dim obj As CFunctionStatus
            Dim temp As New CFunctionStatus

            With temp
                .FunctionCode = Me.FunctionCode
                ' Both fields are strings, so assigning them one by one is a complete copy.
                .Status = Me.Status
            End With

            obj = temp
            temp = Nothing

            Return (obj)
        End Function

        ''' <summary>Equals</summary>
        ''' <param name="objInfo">比較するCFunctionStatusオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Shadows Function Equals(ByVal objInfo As CFunctionStatus) As Boolean
            ' objInfo must not be Nothing. A Nothing FunctionCode or Status on this object throws,
            ' while Nothing on objInfo's side just gives False.
            With objInfo
                If Me.FunctionCode.Equals(.FunctionCode) = False Then
                    Return (False)
                End If
                If Me.Status.Equals(.Status) = False Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function
#End Region
#Region "Read Only Property"
        ''' <summary>ture:オプション有効 false:オプション無効</summary>
        ReadOnly Property IsEnable() As Boolean
            Get
                ' A Nothing status counts as disabled instead of throwing. As a read-only
                ' property, IsEnable is not written by the XmlSerializer.
                If Me.Status Is Nothing = True Then
                    Return (False)
                End If

                ' The comparison is ordinal and case-sensitive. "Enable" gives True, while
                ' "enable", WaitReboot, Disable, NotSupported and Unidentifed all give False.
                If Status_Enable.Equals(Me.Status) = True Then
                    Return (True)
                End If

                Return (False)
            End Get
        End Property
#End Region
    End Class

#Region "CFunctionStatusList"
    <XmlType(TypeName:="FunctionStatusList")> _
    Public Class CFunctionStatusList
        Inherits System.Collections.CollectionBase
#Region "Method"
#Region "Property"
        ''' <summary>インデックス指定されたアイテム取得/設定</summary>
        Default Public Property Item(ByVal index As Integer) As CFunctionStatus
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' underlying list.
                Return CType(List.Item(index), CFunctionStatus)
            End Get
            Set(ByVal Value As CFunctionStatus)
                List.Item(index) = Value
            End Set
        End Property
#End Region
        ''' <summary>オブジェクトの追加</summary>
        ''' <param name="value">追加するオブジェクト</param>
        ''' <returns>追加されたオブジェクトのインデックス</returns>
        Public Function Add(ByVal value As CFunctionStatus) As Integer
            ' CollectionBase rejects Nothing with an ArgumentNullException, so Add, Insert and the
            ' Item setter never store Nothing. The returned index is the new last position, Count
            ' - 1.
            Return List.Add(value)
        End Function

        ''' <summary>オブジェクトのインデックス取得</summary>
        ''' <param name="value">オブジェクト</param>
        ''' <returns>インデックス</returns>
        Public Function IndexOf(ByVal value As CFunctionStatus) As Integer
            ' IndexOf, Contains and Remove look items up with Object.Equals, not the shadowed
            ' Equals, so they find only the same instance. An equal copy made by Copy gives -1 or
            ' False.
            Return List.IndexOf(value)
        End Function

        ''' <summary>オブジェクトの挿入</summary>
        ''' <param name="index">挿入位置のインデックス</param>
        ''' <param name="value">挿入するオブジェクト</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CFunctionStatus)
            List.Insert(index, value)
        End Sub

        ''' <summary>オブジェクトの削除</summary>
        ''' <param name="value">削除するオブジェクト</param>
        Public Sub Remove(ByVal value As CFunctionStatus)
            ' Removing an instance that is not in the list throws ArgumentException from
            ' CollectionBase.
            List.Remove(value)
        End Sub

        ''' <summary>オブジェクトの存在確認</summary>
        ''' <param name="value">調べるオブジェクト</param>
        '''<returns>存在している場合に True</returns>
        Public Function Contains(ByVal value As CFunctionStatus) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>コピー生成処理</summary>
        ''' <returns>複製したCFunctionStatusListオブジェクト</returns>
        Public Function Copy() As CFunctionStatusList
            ' Each element is copied through CFunctionStatus.Copy, so the new list holds new
            ' element instances in the same order. An empty list yields an empty list.
            Dim obj As New CFunctionStatusList

            For intLoopCounter As Integer = 0 To Me.Count - 1
                obj.Add(Me.Item(intLoopCounter).Copy)
            Next

            Return (obj)
        End Function

        ''' <summary>Equals</summary>
        ''' <param name="objInfo">比較するCFunctionStatusListオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Shadows Function Equals(ByVal objInfo As CFunctionStatusList) As Boolean
            ' The comparison is positional: the same elements in a different order make the lists
            ' unequal. Two empty lists are equal, and a Nothing argument gives False.
            If objInfo Is Nothing Then
                Return (False)
            End If

            If objInfo.Count <> Me.Count Then
                Return (False)
            End If

            For intLoopCounter As Integer = 0 To Count - 1
                ' Item returns CFunctionStatus, so this calls the typed Equals of objInfo's
                ' element, passing this list's element at the same index.
                If objInfo.Item(intLoopCounter).Equals(Me.Item(intLoopCounter)) = False Then
                    Return (False)
                End If
            Next

            Return (True)
        End Function

#End Region
    End Class
#End Region

End Namespace
