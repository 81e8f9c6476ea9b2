' Holds the serializable server-group model for user authentication. Each CServerGroupInfo keeps a
' name, two server selections, a round-robin setting as text, a nested reconnect setting and an
' edit flag. CServerGroupInfoList is a typed CollectionBase of them. The list's Copy, Equals,
' IsError and IsEdited each walk the items in order and call the item's matching method, so copies
' and comparisons follow item order. Edit state lives only in each item's EEditFlag, which the Is*
' predicates read, and the XmlType attributes set the element names used when serializing.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Server Group Setting object list.
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("ServerGroupInfoList")> _
    Public Class CServerGroupInfoList
        Inherits CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Get/Set object. Supported bracket access.
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CServerGroupInfo
            Get
                ' The cast goes through CollectionBase.List, so an index outside 0 to Count-1
                ' raises ArgumentOutOfRangeException rather than returning Nothing.
                Return CType(List(index), CServerGroupInfo)
            End Get
            Set(ByVal Value As CServerGroupInfo)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position the item was appended at, for example 0 for the first
        ''' Add on an empty list.
        ''' </summary>
        Public Function Add(ByVal value As CServerGroupInfo) As Integer
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove use the list's default object equality, which is the
        ''' inherited reference test, not the field-by-field Equals overload on CServerGroupInfo. A
        ''' copy of an item is therefore not found.
        ''' </summary>
        Public Function IndexOf(ByVal value As CServerGroupInfo) As Integer
            Return MyBase.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CServerGroupInfo)
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CServerGroupInfo)
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CServerGroupInfo) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' Copy this instance.
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CServerGroupInfoList
            ' Each item is rebuilt through its own Copy, which also copies its reconnect setting,
            ' so the new list holds new item objects rather than shared ones.
            Dim ret As New CServerGroupInfoList
            Dim i As Integer
            For i = 0 To (MyBase.Count - 1)
                ret.Add(Item(i).Copy)
            Next i
            Return ret
        End Function

        ''' <summary>
        ''' Compare two instances.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <remarks></remarks>
        Public Shadows Function Equals(ByVal objInfo As CServerGroupInfoList) As Boolean
            ' Shadows hides every inherited Equals by name, so this comparison runs only when the
            ' receiver is typed as CServerGroupInfoList. Through an Object reference the inherited
            ' reference test applies. A Nothing argument gives False instead of throwing.
            If objInfo Is Nothing Then
                Return False
            End If
            If Not objInfo.Count = MyBase.Count Then
                Return False
            End If

            Dim i As Integer
            ' Items are compared pairwise by position, so the same items in a different order
            ' compare unequal, and two empty lists are equal.
            For i = 0 To (MyBase.Count - 1)
                If objInfo.Item(i).Equals(Item(i)) = False Then
                    Return False
                End If
            Next i
            Return True
        End Function

        ''' <summary>
        ''' Check error object.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Dim i As Integer
            ' Returns True at the first item in an error state; an empty list gives False.
            For i = 0 To (MyBase.Count - 1)
                If Item(i).IsError Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Check been modified after entry.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            Dim i As Integer
            ' Returns True at the first item whose IsEdited is True, which includes deleted items;
            ' an empty list gives False.
            For i = 0 To (MyBase.Count - 1)
                If Item(i).IsEdited Then Return True
            Next
            Return False
        End Function
    End Class

    ''' <summary>
    ''' Server Group Setting object.
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("ServerGroupInfo")> _
    Public Class CServerGroupInfo
        '<FXLINT>
        Private myIndex As String
        '</FXLINT>
        Private myEntry As String = "False"
        Private myServerGroupName As String = ""
        Private myServerSelect1 As String = ""
        ''' <summary>
        ''' ServerSelect2 starts as "0" while ServerSelect1 starts empty; SetDefault restores the
        ''' same pair.
        ''' </summary>
        Private myServerSelect2 As String = "0"
        ''' <summary>
        ''' Starts as the RoundRobinEnable text, which GetServerGroupConnectSettingType maps to the
        ''' enum.
        ''' </summary>
        Private myServerGroupConnectSetting As String = ServerGroupConnectSetting_RoundRobinEnable
        Private myServerReconnectSetting As New CServerReconnectSetting
        ''' <summary>
        ''' New items start NotRegistered, which IsEntry, IsEdited, IsError and IsDeleted all report
        ''' as False.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered

        ' Server Group Connect Setting
        Public Const ServerGroupConnectSetting_RoundRobinEnable As String = "RoundRobinEnable"
        Public Const ServerGroupConnectSetting_RoundRobinDisable As String = "RoundRobinDisable"

        '<FXLINT>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property
        '</FXLINT>

        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        Public Property ServerGroupName() As String
            Get
                Return myServerGroupName
            End Get
            Set(ByVal value As String)
                myServerGroupName = value
            End Set
        End Property

        Public Property ServerSelect1() As String
            Get
                Return myServerSelect1
            End Get
            Set(ByVal value As String)
                myServerSelect1 = value
            End Set
        End Property

        Public Property ServerSelect2() As String
            Get
                Return myServerSelect2
            End Get
            Set(ByVal value As String)
                myServerSelect2 = value
            End Set
        End Property

        Public Property ServerGroupConnectSetting() As String
            Get
                Return myServerGroupConnectSetting
            End Get
            Set(ByVal value As String)
                myServerGroupConnectSetting = value
            End Set
        End Property

        Public Property ServerReconnectSetting() As CServerReconnectSetting
            Get
                Return myServerReconnectSetting
            End Get
            Set(ByVal value As CServerReconnectSetting)
                myServerReconnectSetting = value
            End Set
        End Property

        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copies every field, EditFlag included, and gives the copy its own reconnect setting, so
        ''' editing the copy's reconnect setting leaves this one unchanged.
        ''' </summary>
        Public Function Copy() As CServerGroupInfo
            Dim ret As New CServerGroupInfo

            With ret
                .Index = Index
                .Entry = Entry
                .ServerGroupName = ServerGroupName
                .ServerSelect1 = ServerSelect1
                .ServerSelect2 = ServerSelect2
                .ServerGroupConnectSetting = ServerGroupConnectSetting
                .ServerReconnectSetting = ServerReconnectSetting.Copy()
                .EditFlag = EditFlag
            End With
            Return ret
        End Function

        Public Overloads Function Equals(ByVal objInfo As CServerGroupInfo) As Boolean
            ' objInfo and this instance's Index must not be Nothing, because members are read
            ' without checks. EditFlag is not compared, so two items that differ only in edit
            ' state are equal.
            With objInfo
                If Index.Equals(.Index) = False Then Return False
                ' Entry is compared case-insensitively, so "True" equals "TRUE". The other text
                ' fields use String.Equals, which is exact and case-sensitive.
                If Entry.ToUpper.Equals(.Entry.ToUpper) = False Then Return False
                If ServerGroupName.Equals(.ServerGroupName) = False Then Return False
                If ServerSelect1.Equals(.ServerSelect1) = False Then Return False
                If ServerSelect2.Equals(.ServerSelect2) = False Then Return False
                If ServerGroupConnectSetting.Equals(.ServerGroupConnectSetting) = False Then Return False
                If ServerReconnectSetting.Equals(.ServerReconnectSetting) = False Then Return False
            End With
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsEntryInfo() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case, and numeric text. An empty Entry or
                ' other text throws InvalidCastException.
                Return CBool(myEntry)
            End Get
            Set(ByVal value As Boolean)
                ' CStr writes "True" or "False", the same spellings as the Entry default.
                myEntry = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Check entry or append or edit or delete.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Only Registered, Appended and Modified count as present. Deleted, NotRegistered,
            ' OnError, OnErrorDuplicate and any other flag give False.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Check been modified after entry.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean

            ' Unlike IsEntry, Deleted counts here and Registered does not: an unchanged registered
            ' item is not edited, but a deleted one is.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' Check error object.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Check deleted object.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsExist() As Boolean
            ' Or evaluates both predicates. The result is True for Registered, Appended, Modified,
            ' OnError and OnErrorDuplicate, and False for Deleted and NotRegistered.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' Check whether the index equals the given default number.
        ''' </summary>
        ''' <param name="strDefaultNo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both values are compared as integers, so an Index of "03" matches "3". Non-numeric
            ' text on either side, including a Nothing Index, gives False.
            If Not IsNumeric(myIndex) Then Return False
            If Not IsNumeric(strDefaultNo) Then Return False
            If CInt(myIndex) = CInt(strDefaultNo) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Converts a string-type Server Group Connect Setting to a type.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetServerGroupConnectSettingType() As ServerGroupConnectSettingType
            Dim ret As ServerGroupConnectSettingType
            ' Any text other than the two constants matches no case and leaves ret at the enum's
            ' default zero value.
            Select Case Me.myServerGroupConnectSetting
                Case CServerGroupInfo.ServerGroupConnectSetting_RoundRobinEnable
                    ret = ServerGroupConnectSettingType.RoundRobinEnable
                Case CServerGroupInfo.ServerGroupConnectSetting_RoundRobinDisable
                    ret = ServerGroupConnectSettingType.RoundRobinDisable
                Case Else
            End Select
            Return ret
        End Function

        ''' <summary>
        ''' Resets the editable settings to their initial values but keeps Index and EditFlag, so
        ''' the slot keeps its number and edit state. The reconnect setting is replaced by a new
        ''' instance, not reset in place.
        ''' </summary>
        Public Sub SetDefault()
            Me.myEntry = "False"
            Me.myServerGroupName = ""
            Me.myServerSelect1 = ""
            Me.myServerSelect2 = "0"
            Me.myServerGroupConnectSetting = ServerGroupConnectSetting_RoundRobinEnable
            Me.myServerReconnectSetting = New CServerReconnectSetting()
        End Sub
    End Class

End Namespace

