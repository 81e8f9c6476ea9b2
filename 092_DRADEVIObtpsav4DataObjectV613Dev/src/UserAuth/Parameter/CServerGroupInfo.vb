' Models a single server group, holding its name, two server selections, connect and reconnect
' settings, and an edit flag that records whether the entry is registered, modified, appended,
' deleted or in error. A typed collection of these groups is defined alongside it. Persisted
' values are kept as strings, and the Boolean and enum views are worked out from them each time
' they are read. Copy carries over every field, Index and edit flag included, while Equals
' compares only the stored settings. The collection copies and compares element by element and
' reports whether any element is in error or edited.
Imports System.Xml.Serialization
Namespace UserAuth.Parameter
    <XmlType("ServerGroupInfo")> Public Class CServerGroupInfo

#Region "定数定義"
        ''' <summary>
        ''' These are the only two texts that GetServerGroupConnectSettingType turns into enum
        ''' members.
        ''' </summary>
        Public Const ServerGroupConnectSetting_RoundRobinEnable As String = "RoundRobinEnable"
        Public Const ServerGroupConnectSetting_RoundRobinDisable As String = "RoundRobinDisable"
#End Region
#Region "変数定義"
        ''' <summary>
        ''' Left unset, so Index is Nothing on a new instance. Equals then throws
        ''' NullReferenceException when it calls Index.Equals on this side, whereas IsDefault
        ''' returns False.
        ''' </summary>
        Private myIndex As String
        ''' <summary>
        ''' Entry stores Boolean text; "False" is the same text that CStr produces, which is why
        ''' IsEntryInfo can read it back through CBool.
        ''' </summary>
        Private myEntry As String = "False"
        Private myServerGroupName As String = "" 'サーバーグループ名
        Private myServerSelect1 As String = "" 'サーバー選択１
        Private myServerSelect2 As String = "0" 'サーバー選択２
        Private myServerGroupConnectSetting As String = ServerGroupConnectSetting_RoundRobinEnable
        Private myServerReconnectSetting As CServerReconnectSetting

        ''' <summary>
        ''' Holds the edit state, which starts as NotRegistered in the constructor and is classified
        ''' by IsEntry, IsEdited, IsError and IsDeleted.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag

#End Region

#Region "プロパティ"
        Public Property Index() As String
            Get
                Return (myIndex)
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        Public Property Entry() As String
            Get
                Return (myEntry)
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        Public Property ServerGroupName() As String
            Get
                Return (myServerGroupName)
            End Get
            Set(ByVal Value As String)
                myServerGroupName = Value
            End Set
        End Property

        Public Property ServerSelect1() As String
            Get
                Return (myServerSelect1)
            End Get
            Set(ByVal Value As String)
                myServerSelect1 = Value
            End Set
        End Property

        Public Property ServerSelect2() As String
            Get
                Return (myServerSelect2)
            End Get
            Set(ByVal Value As String)
                myServerSelect2 = Value
            End Set
        End Property

        Public Property ServerGroupConnectSetting() As String
            Get
                Return myServerGroupConnectSetting
            End Get
            Set(ByVal Value As String)
                myServerGroupConnectSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Nothing can be assigned here, but Copy and Equals both call into this object, so they
        ''' would throw afterwards.
        ''' </summary>
        Public Property ServerReconnectSetting() As CServerReconnectSetting
            Get
                Return myServerReconnectSetting
            End Get
            Set(ByVal Value As CServerReconnectSetting)
                myServerReconnectSetting = Value
            End Set
        End Property

        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return (myEditFlag)
            End Get
            Set(ByVal Value As Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' Sets the string fields to the values SetDefault also uses, repeating their initializers.
        ''' In addition, it marks the group NotRegistered and creates the reconnect object that Copy
        ''' and Equals need.
        ''' </summary>
        Public Sub New()
            myEntry = "False"
            myServerGroupName = ""
            myServerSelect1 = ""
            myServerSelect2 = "0"
            myServerGroupConnectSetting = ServerGroupConnectSetting_RoundRobinEnable
            myServerReconnectSetting = New CServerReconnectSetting
            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        End Sub
        ''' <summary>
        ''' Every field is carried over, including Index and EditFlag, so the duplicate reports the
        ''' same edit state. The reconnect settings are produced by their own Copy rather than
        ''' shared.
        ''' </summary>
        Public Function Copy() As CServerGroupInfo
            Dim LocalVar As New CServerGroupInfo
            With LocalVar
                .Index = Me.Index
                .Entry = Me.Entry
                .ServerGroupName = Me.ServerGroupName
                .ServerSelect1 = Me.ServerSelect1
                .ServerSelect2 = Me.ServerSelect2
                .ServerGroupConnectSetting = Me.ServerGroupConnectSetting
                .ServerReconnectSetting = Me.ServerReconnectSetting.Copy()
                .EditFlag = Me.EditFlag

            End With
            Return (LocalVar)
        End Function
        ''' <summary>
        ''' Checks Index, Entry, the group name, both selections, the connect setting and the
        ''' reconnect settings in turn, and returns False at the first difference. EditFlag is left
        ''' out, so an Appended copy equals a Registered original. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CServerGroupInfo) As Boolean
            With objInfo
                If Not Index.Equals(.Index) Then
                    Return (False)
                End If

                ' 大文字小文字の区別をしない
                If Not Entry.ToUpper.Equals(.Entry.ToUpper) Then
                    Return (False)
                End If

                If Not ServerGroupName.Equals(.ServerGroupName) Then
                    Return (False)
                End If

                If Not ServerSelect1.Equals(.ServerSelect1) Then
                    Return (False)
                End If

                If Not ServerSelect2.Equals(.ServerSelect2) Then
                    Return (False)
                End If

                If Not ServerGroupConnectSetting.Equals(.ServerGroupConnectSetting) Then
                    Return False
                End If

                ' The reconnect object's own Equals decides this step, so both sides need one.
                If Not ServerReconnectSetting.Equals(.ServerReconnectSetting) Then
                    Return False
                End If

            End With
            Return (True)
        End Function
#End Region

        '''<summary>ボタンに表示するフラグ</summary>
        <XmlIgnore()> Public Property IsEntryInfo() As Boolean
            Get
                ' CBool parses "True" or "False" regardless of case, as well as numeric text, so
                ' "0" reads as False and "1" as True. Any other text, including an empty string,
                ' throws InvalidCastException.
                Return CBool(myEntry)
            End Get
            Set(ByVal value As Boolean)
                ' CStr turns the Boolean into "True" or "False", the same form that Equals and
                ' CBool work with.
                myEntry = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Entry項目に表示するフラグ
        ''' </summary>
        ''' <returns>表示の際はTrue、未表示の場合はFalseを返す</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' An entry counts as present when it is Registered, Modified or Appended. Deleted,
            ' NotRegistered, both error states and any other value give False.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Registered, Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集されたか確認してください。
        ''' </summary>
        ''' <返り値>編集済みの場合はTrue、未編集の場合はFalseを返す。</返り値>
        Public Function IsEdited() As Boolean
            ' Modified, Appended and Deleted count as edits waiting to be applied; Registered does
            ' not.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Deleted
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function

        ''' <summary>
        ''' 状態を確認してください。
        ''' </summary>
        ''' <returns>障害が発生した場合はTrue、発生していない場合はFalseを返す。</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            With Me
                ' Only OnError and OnErrorDuplicate count as errors.
                Select Case .EditFlag
                    Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                        Return True
                    Case Else
                        Return False
                End Select
            End With
        End Function

        ''' <summary>
        ''' 削除フラグを確認してください
        ''' </summary>
        ''' <返り値>削除対象の場合はTrue</返り値>
        Public Function IsDeleted() As Boolean
            Select Case Me.EditFlag
                Case Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return (False)
            End Select
        End Function

        ''' <summary>
        ''' 編集フラグを確認してください
        ''' </summary>
        Public Function IsExist() As Boolean
            ' True when the entry is present or in error. Example: NotRegistered fails both checks
            ' and gives False, while OnError gives True.
            Return (IsEntry() Or IsError())
        End Function

        ''' <summary>
        ''' 標準ユーザーの属性を確認してください
        ''' </summary>
        ''' <param name="strDefaultNo">(I)標準ユーザーのNO</param>
        ''' <返り値>標準ユーザーの場合はTrue、それ以外はFalse</返り値>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            Dim intType As Integer
            Dim intDefaultType As Integer
            ' Either string failing IsNumeric, including Nothing, makes the method return False
            ' instead of throwing.
            If Not IsNumeric(myIndex) Then
                Return (False)
            End If
            If Not IsNumeric(strDefaultNo) Then
                Return (False)
            End If

            ' Compares the values as integers, so "1" and "001" match. CInt rounds fractional text
            ' to the nearest integer, sending halves to the even neighbour, so "3.5" becomes 4.
            ' Text outside the Integer range throws OverflowException.
            intType = CInt(myIndex)
            intDefaultType = CInt(strDefaultNo)

            If intType = intDefaultType Then
                Return (True)
            End If
            Return (False)
        End Function

        Public Function GetServerGroupConnectSettingType() As Common.CEnumDefine.ServerGroupConnectSettingType
            Dim returnType As Common.CEnumDefine.ServerGroupConnectSettingType
            Dim strType As String = Me.ServerGroupConnectSetting

            ' Maps the stored text to the enum only on an exact match.
            Select Case strType
                Case ServerGroupConnectSetting_RoundRobinEnable
                    Return Common.CEnumDefine.ServerGroupConnectSettingType.RoundRobinEnable
                Case ServerGroupConnectSetting_RoundRobinDisable
                    Return Common.CEnumDefine.ServerGroupConnectSettingType.RoundRobinDisable
            End Select

            ' Reached for any other text. returnType is never assigned, so the result is the
            ' enum's zero value.
            Return returnType
        End Function

        ''' <summary>
        ''' Restores the constructor's settings while keeping Index and EditFlag as they are. It
        ''' swaps in a new reconnect object, so any old reference held elsewhere is no longer
        ''' attached to this group.
        ''' </summary>
        Public Sub SetDefault()
            myEntry = "False"
            myServerGroupName = ""
            myServerSelect1 = ""
            myServerSelect2 = "0"
            myServerGroupConnectSetting = ServerGroupConnectSetting_RoundRobinEnable
            myServerReconnectSetting = New CServerReconnectSetting
        End Sub

    End Class
    ''' <summary>
    ''' A typed collection of server groups built on CollectionBase; its summary methods check every
    ''' element.
    ''' </summary>
    <XmlType("ServerGroupInfoList")> Public Class CServerGroupInfoList
        Inherits CollectionBase

#Region "コンストラクタ"
        Public Sub New()
        End Sub
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' Casts the stored element back to CServerGroupInfo; an index outside 0 to Count - 1
        ''' throws ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CServerGroupInfo
            Get
                Return CType(Me.List(index), CServerGroupInfo)
            End Get
            Set(ByVal Value As CServerGroupInfo)
                Me.List(index) = Value
            End Set
        End Property
#End Region

#Region "メソッド"
        Public Function Add(ByVal value As CServerGroupInfo) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains match through Object.Equals, which CServerGroupInfo does
        ''' not override, so an equal copy is not found, only the same instance.
        ''' </summary>
        Public Function IndexOf(ByVal value As CServerGroupInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CServerGroupInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CServerGroupInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CServerGroupInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' Each element is copied in order, so every copy keeps its Index and EditFlag.
        ''' </summary>
        Public Function Copy() As CServerGroupInfoList
            Dim LocalVar As New CServerGroupInfoList
            Dim intLoopCnt As Integer
            For intLoopCnt = 0 To Me.Count - 1
                LocalVar.Add(Me.Item(intLoopCnt).Copy)
            Next
            Return (LocalVar)
        End Function

        ''' <summary>
        ''' The counts must match, and each position must pass the element Equals, so order matters.
        ''' Because that Equals skips EditFlag, lists that differ only in edit states count as
        ''' equal; IsEdited reports such changes instead.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CServerGroupInfoList) As Boolean
            Dim intLoopCnt As Integer

            If (objInfo Is Nothing) Then
                Return (False)
            End If

            If Not (objInfo.Count = Me.Count) Then
                Return (False)
            End If

            For intLoopCnt = 0 To Me.Count - 1
                If Not (objInfo.Item(intLoopCnt).Equals(Me.Item(intLoopCnt))) Then
                    Return (False)
                End If
            Next
            Return (True)
        End Function
#End Region

#Region "メソッド"
        ''' <summary>
        ''' 異常なデータがあるか確認します
        ''' </summary>
        ''' <returns>異常が存在する場合Trueを返す</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Returns at the first element in error; an empty collection gives False.
            Dim intLoopCnt As Integer
            For intLoopCnt = 0 To Me.Count - 1
                If Me.Item(intLoopCnt).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' 編集されたデータがあるか確認してください。
        ''' </summary>
        ''' <返り値>編集されたデータが存在する場合、Trueを返す</返り値>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Returns True at the first element that is Modified, Appended or Deleted; an empty
            ' collection gives False.
            Dim intCnt As Integer
            For intCnt = 0 To Me.Count - 1
                If Me.Item(intCnt).IsEdited Then Return (True)
            Next
            Return (False)
        End Function
#End Region

    End Class
End Namespace
