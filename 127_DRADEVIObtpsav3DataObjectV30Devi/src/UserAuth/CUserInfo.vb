' Holds one authentication user's settings, counters and user data with an edit-state flag, and a
' typed list of those records that searches, copies and compares them. The constructor creates the
' three owned parameter objects. Copy duplicates each through its own Copy, and Equals compares
' them plus the counter-clear text. EditFlag alone drives the status predicates. The collection's
' IsError and IsEdited aggregate those predicates over all items, and GetEntryCount counts
' Registered flags. The counter-clear request is kept as Boolean text for serialization and read
' as a Boolean through IsExecuteCounterClear.
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace UserAuth
    ''' <summary>
    ''' 設定 データオブジェクト
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.UserAuth")> _
    Public Class CUserInfo

#Region " private member var. "
        Private myAuthUserSetting As Parameter.CAuthUserSetting
        Private myAuthCounter As Parameter.CAuthCounter
        Private myUserAuthData As Parameter.CUserAuthData
        Private myEditFlag As Common.CEnumDefine.EEditFlag
        ''' <summary>
        ''' Text form of the counter-clear request, such as "True" or "False"; this string is what
        ''' gets serialized.
        ''' </summary>
        Private myExecuteCounterClear As String
        ''' <summary>
        ''' The initializer sets True. Nothing serializes this flag, so a record read back from XML
        ''' shows True.
        ''' </summary>
        Private myIsDisplay As Boolean = True
#End Region

#Region " Properties "
        Public Property AuthUserSetting() As Parameter.CAuthUserSetting
            Get
                Return Me.myAuthUserSetting
            End Get
            Set(ByVal Value As Parameter.CAuthUserSetting)
                Me.myAuthUserSetting = Value
            End Set
        End Property
        Public Property AuthCounter() As Parameter.CAuthCounter
            Get
                Return Me.myAuthCounter
            End Get
            Set(ByVal Value As Parameter.CAuthCounter)
                Me.myAuthCounter = Value
            End Set
        End Property

        Public Property UserAuthData() As Parameter.CUserAuthData
            Get
                Return Me.myUserAuthData
            End Get
            Set(ByVal Value As Parameter.CUserAuthData)
                Me.myUserAuthData = Value
            End Set
        End Property

        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal Value As Common.CEnumDefine.EEditFlag)
                Me.myEditFlag = Value
            End Set
        End Property
        Public Property ExecuteCounterClear() As String
            Get
                Return Me.myExecuteCounterClear
            End Get
            Set(ByVal Value As String)
                Me.myExecuteCounterClear = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' All three owned objects exist from construction, because Copy, Equals and SetDefault
            ' dereference them without Nothing checks.
            Me.myAuthUserSetting = New Parameter.CAuthUserSetting()
            Me.myAuthCounter = New Parameter.CAuthCounter()
            Me.myUserAuthData = New Parameter.CUserAuthData()
            Me.myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            Me.myExecuteCounterClear = CStr(False)
        End Sub
#End Region

#Region " Copy "
        ''' <summary>
        ''' The owned parameter objects are deep-copied. EditFlag, the counter-clear text and the
        ''' display flag are copied as values.
        ''' </summary>
        Public Function Copy() As CUserInfo
            Dim objInfo As New CUserInfo
            With objInfo
                .AuthUserSetting = Me.AuthUserSetting.Copy()
                .AuthCounter = Me.AuthCounter.Copy()
                .UserAuthData = Me.UserAuthData.Copy()
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                .IsDisplayValue = Me.IsDisplayValue
            End With
            Return objInfo
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' EditFlag and the display flag are left out, so a record whose only change is its edit
        ''' state still equals its original. objInfo must not be Nothing, and the counter-clear text
        ''' is compared case-sensitively.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserInfo) As Boolean
            With objInfo
                If Me.AuthUserSetting.Equals(.AuthUserSetting) = False Then Return False
                If Me.AuthCounter.Equals(.AuthCounter) = False Then Return False
                If Me.UserAuthData.Equals(.UserAuthData) = False Then Return False
                If Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) = False Then Return False
            End With
            Return True
        End Function
#End Region

#Region "SetDefault"
        ''' <summary>
        ''' デフォルト値設定
        ''' </summary>
        Public Sub SetDefault()
            ' Resets AuthUserSetting and AuthCounter through their own SetDefault. UserAuthData is
            ' not touched here and keeps its current content.
            Me.myAuthUserSetting.SetDefault()
            Me.myAuthCounter.SetDefault()
            Me.myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            Me.myExecuteCounterClear = CStr(False)
            Me.myIsDisplay = True
        End Sub
#End Region

        ''' <summary>
        ''' Registered counts as an entry, as do Modified, Appended and Deleted. NotRegistered and
        ''' both error flags give False.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended
                    Return True
                Case Common.CEnumDefine.EEditFlag.Deleted, Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Registered is excluded, so a stored user with no pending change reports False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Either error flag counts; IsExist uses this to include records in error.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsExist() As Boolean
            ' Or evaluates both sides. The result is True for any flag IsEntry accepts and for
            ' either error flag, and False for NotRegistered.
            Dim ret As Boolean = Me.IsEntry() Or Me.IsError()
            Return ret
        End Function

        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' CBool converts "True", "False" or numeric text and throws InvalidCastException for other
        ''' text. The setter stores "True" or "False". XmlIgnore keeps only the string property in
        ''' the XML.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsExecuteCounterClear() As Boolean
            Get
                Return CBool(Me.myExecuteCounterClear)
            End Get
            Set(ByVal value As Boolean)
                Me.myExecuteCounterClear = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' In-memory display flag, not written to XML.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsDisplayValue() As Boolean
            Get
                Return Me.myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                Me.myIsDisplay = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Typed list of CUserInfo over CollectionBase, with lookup by AuthNo, deep copy, ordered
    ''' comparison and status roll-ups.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.UserAuth")> _
    Public Class CUserInfoCollection
        Inherits System.Collections.CollectionBase
        Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

#Region "Public Property"
        Default Public Property Item(ByVal index As Integer) As CUserInfo
            Get
                ' The stored Object is converted to CUserInfo; an index outside 0 to Count-1
                ' throws ArgumentOutOfRangeException.
                Return Me.List.Item(index)
            End Get
            Set(ByVal Value As CUserInfo)
                Me.List.Item(index) = Value
            End Set
        End Property
#End Region

#Region "Public Functions"
        Public Function Add(ByVal value As CUserInfo) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException; duplicates are accepted.
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CUserInfo) As Integer
            ' CUserInfo does not override Equals(Object), so IndexOf, Remove and Contains match
            ' only the same instance.
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CUserInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CUserInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

#End Region

#Region " Copy  "
        Public Function Copy() As CUserInfoCollection
            ' Each item is copied through CUserInfo.Copy, in the same order.
            Dim objList As New CUserInfoCollection()
            Dim i As Integer
            For i = 0 To (Me.Count - 1)
                objList.Add(Me.Item(i).Copy())
            Next i
            Return objList
        End Function
#End Region

#Region " Equals "
        ''' <summary>
        ''' Compares item i with item i, so order matters. A Nothing argument or a different count
        ''' returns False before any item is examined.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            Dim i As Integer
            For i = 0 To (Me.Count - 1)
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function
#End Region

#Region " Get Item By Property Key "
        ''' <summary>
        ''' Returns the first item whose AuthUserSetting.AuthNo passes IsNumeric and converts to
        ''' AuthNo. Items with non-numeric AuthNo are skipped, and no match gives Nothing. Example:
        ''' AuthNo "12" is found by ItemByAuthNo(12).
        ''' </summary>
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
            Get
                Dim i As Integer
                For i = 0 To (Me.Count - 1)
                    If IsNumeric(Me.Item(i).AuthUserSetting.AuthNo) = True Then
                        If Convert.ToInt32(Me.Item(i).AuthUserSetting.AuthNo) = AuthNo Then
                            Return Me.Item(i)
                        End If
                    End If
                Next
                Return Nothing
            End Get
        End Property
#End Region

#Region "Count"
        ''' <summary>
        ''' Counts Registered items only; Modified, Appended and Deleted items are left out even
        ''' though IsEntry accepts them.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim totalCount As Integer = 0
            Dim i As Integer
            For i = 0 To (Me.Count - 1)
                If Item(i).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                    totalCount = totalCount + 1
                End If
            Next
            Return totalCount
        End Function
#End Region

#Region " IsError "
        ''' <summary>
        ''' IsError
        ''' </summary>
        Public Function IsError() As Boolean
            Dim i As Integer
            For i = 0 To (Me.Count - 1)
                ' Returns at the first item in error; an empty list gives False.
                If Me.Item(i).IsError = True Then Return True
            Next i
            Return False
        End Function
#End Region

#Region " IsEdited "
        ''' <summary>
        ''' IsEdited
        ''' </summary>
        Public Function IsEdited() As Boolean
            Dim i As Integer
            For i = 0 To (Me.Count - 1)
                ' Returns at the first item with a pending change; an empty list gives False.
                If Me.Item(i).IsEdited = True Then Return True
            Next i
            Return False
        End Function
#End Region


#Region "ICopyPastable メンバ"

        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
            ' Constant tag, independent of the list's contents.
            Return "DataObjectV30"
        End Function

#End Region

#Region "ICloneable メンバ"

        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Clone returns the deep copy from Copy. ICloneable comes in through ICopyPastable.
            Return Me.Copy
        End Function

#End Region


#Region "ISerializable メンバ"
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            ' Sets only the deserialization type; no item data is added to info.
            info.SetType(GetType(CUserInfoCollection))
        End Sub
#End Region


#Region "ICopyPastable メンバ"

        Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
            ' Same value as Count.
            Return MyBase.Count
        End Function

#End Region


    End Class
End Namespace
