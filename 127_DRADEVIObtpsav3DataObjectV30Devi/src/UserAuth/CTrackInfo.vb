' Holds one track's settings and counters together with an edit-state flag, and a typed list of
' such records that searches, copies and compares them. Each CTrackInfo owns a CTrackSetting and a
' CTrackCounter. Its constructor creates them, Copy duplicates them through their own Copy
' methods, and Equals compares them. EditFlag alone decides the IsEntry, IsEdited, IsError,
' IsDeleted and IsExist answers. The collection's IsError and IsEdited roll those answers up over
' all items, while GetEntryCount counts Registered flags. The counter-clear request is stored as
' Boolean text so it serializes as a string, and IsExecuteCounterClear offers it as a Boolean.
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace UserAuth
    ''' <summary>
    ''' 設定 データオブジェクト
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.UserAuth")> _
    Public Class CTrackInfo

#Region " private member var. "
        Private myTrackSetting As Parameter.CTrackSetting
        Private myTrackCounter As Parameter.CTrackCounter
        Private myEditFlag As Common.CEnumDefine.EEditFlag
        ''' <summary>
        ''' Kept as text such as "True" or "False". IsExecuteCounterClear converts it both ways, so
        ''' other text here makes that getter throw.
        ''' </summary>
        Private myExecuteCounterClear As String
        ''' <summary>
        ''' Starts True through this initializer, which also runs when XmlSerializer builds the
        ''' object. No serialized property carries it, so a record read back from XML shows True.
        ''' </summary>
        Private myIsDisplay As Boolean = True
#End Region

#Region " Properties "
        Public Property TrackSetting() As Parameter.CTrackSetting
            Get
                Return Me.myTrackSetting
            End Get
            Set(ByVal Value As Parameter.CTrackSetting)
                Me.myTrackSetting = Value
            End Set
        End Property
        Public Property TrackCounter() As Parameter.CTrackCounter
            Get
                Return Me.myTrackCounter
            End Get
            Set(ByVal Value As Parameter.CTrackCounter)
                Me.myTrackCounter = Value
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
            ' Copy, Equals and SetDefault call into both parts without Nothing checks. They rely
            ' on these instances, or whatever the setters later store, being non-Nothing.
            Me.myTrackSetting = New Parameter.CTrackSetting()
            Me.myTrackCounter = New Parameter.CTrackCounter()
            Me.myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            ' CStr(False) yields "False", the text that IsExecuteCounterClear reads back as False.
            Me.myExecuteCounterClear = CStr(False)
        End Sub
#End Region

#Region " Copy "
        ''' <summary>
        ''' Deep copy: the two parameter objects are duplicated through their own Copy, so editing
        ''' the copy's settings leaves this record untouched. The display flag is carried over
        ''' through IsDisplayValue.
        ''' </summary>
        Public Function Copy() As CTrackInfo
            Dim objInfo As New CTrackInfo
            With objInfo
                .TrackSetting = Me.TrackSetting.Copy()
                .TrackCounter = Me.TrackCounter.Copy()
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                .IsDisplayValue = Me.IsDisplayValue
            End With
            Return objInfo
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Compares only the settings, the counters and the counter-clear text, so two records that
        ''' differ just in EditFlag or the display flag count as equal. objInfo must not be Nothing.
        ''' The text comparison is ordinal and case-sensitive, so "True" and "true" differ.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTrackInfo) As Boolean
            With objInfo
                If Me.TrackSetting.Equals(.TrackSetting) = False Then Return False
                If Me.TrackCounter.Equals(.TrackCounter) = False Then Return False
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
            ' Resets the owned parts through their own SetDefault and keeps the same instances, so
            ' references other code holds to TrackSetting or TrackCounter stay attached to this
            ' record.
            Me.myTrackSetting.SetDefault()
            Me.myTrackCounter.SetDefault()
            Me.myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            Me.myExecuteCounterClear = CStr(False)
            Me.myIsDisplay = True
        End Sub
#End Region

        ''' <summary>
        ''' 登録対象であるか
        ''' </summary>
        Public Function IsEntry() As Boolean
            ' True for Modified, Appended, Deleted and Registered. NotRegistered, both error flags
            ' and any other value give False.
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
        ''' 変更されているか
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' Unlike IsEntry, Registered does not count here; only the three pending-change flags
            ' do.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' エラーであるか
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                ' Both error kinds count, and IsExist relies on this to include records in error.
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsExist() As Boolean
            ' Or does not short-circuit, so both predicates run. The result is True for Modified,
            ' Appended, Deleted, Registered, OnError and OnErrorDuplicate, and False for
            ' NotRegistered.
            Dim ret As Boolean = Me.IsEntry() Or Me.IsError()
            Return ret
        End Function
        ''' <summary>
        ''' Boolean view of ExecuteCounterClear, left out of XML so only the text form is written.
        ''' CBool converts "True", "False" and numeric text ("0" gives False) and throws
        ''' InvalidCastException for other text. The setter writes "True" or "False".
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
        ''' In-memory display flag; XmlIgnore keeps it out of the serialized form.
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
    ''' Typed wrapper over CollectionBase's inner list. It adds CTrackInfo lookups, deep copy,
    ''' ordered comparison and status roll-ups, plus the ICopyPastable members.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.UserAuth")> _
    Public Class CTrackInfoCollection
        Inherits System.Collections.CollectionBase
        Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

#Region "Public Property"
        Default Public Property Item(ByVal index As Integer) As CTrackInfo
            Get
                ' The inner list holds Object, and the value is converted to CTrackInfo on return.
                ' An index outside 0 to Count-1 throws ArgumentOutOfRangeException.
                Return Me.List.Item(index)
            End Get
            Set(ByVal Value As CTrackInfo)
                Me.List.Item(index) = Value
            End Set
        End Property
#End Region

#Region "Public Functions"
        ''' <summary>
        ''' Returns the index of the new item. CollectionBase rejects Nothing with
        ''' ArgumentNullException, while the same instance can be added twice.
        ''' </summary>
        Public Function Add(ByVal value As CTrackInfo) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains match by Equals(Object), which CTrackInfo does not
        ''' override. They find the same instance, not an equal copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CTrackInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CTrackInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTrackInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

#End Region

#Region " Copy  "
        ''' <summary>
        ''' The new list holds copies made by CTrackInfo.Copy in the same order, so it shares no
        ''' record with this list.
        ''' </summary>
        Public Function Copy() As CTrackInfoCollection
            Dim objList As New CTrackInfoCollection()
            Dim i As Integer
            For i = 0 To (Me.Count - 1)
                objList.Add(Me.Item(i).Copy())
            Next i
            Return objList
        End Function
#End Region

#Region " Equals "
        ''' <summary>
        ''' Order-sensitive: item i is checked against item i, so the same records in another order
        ''' count as different. Example: lists of 2 and 3 items return False at the count check
        ''' without comparing any item.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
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
        ''' Linear search for the first item whose TrackSetting.TrackID parses as an Integer equal
        ''' to TrackID. Non-numeric IDs are skipped, and no match gives Nothing. Example: an ID
        ''' stored as "007" parses to 7 and is found by ItemByTrackID(7).
        ''' </summary>
        Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
            Get
                Dim i As Integer
                For i = 0 To (Me.Count - 1)
                    Dim parsedID As Integer
                    If Integer.TryParse(Me.Item(i).TrackSetting.TrackID, parsedID) = True Then
                        If parsedID = TrackID Then
                            Return Me.Item(i)
                        End If
                    End If
                Next
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
            Get
                ' A missing or empty name returns Nothing at once, so tracks with an empty name
                ' are never matched.
                If TrackName Is Nothing OrElse "".Equals(TrackName) Then
                    Return Nothing
                End If
                Dim i As Integer
                For i = 0 To (Me.Count - 1)
                    ' String.Equals is ordinal and case-sensitive here, and when names repeat the
                    ' first match wins.
                    If TrackName.Equals(Me.Item(i).TrackSetting.TrackName) Then
                        Return Me.Item(i)
                    End If
                Next
                Return Nothing
            End Get
        End Property
#End Region

#Region "Count"
        ''' <summary>
        ''' Counts only Registered items, not every item IsEntry accepts. Example: flags Registered,
        ''' Modified, Registered give 2.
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
                ' Stops at the first item in error; an empty list gives False.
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
                ' True as soon as one item has a pending change; an empty list gives False.
                If Me.Item(i).IsEdited = True Then Return True
            Next i
            Return False
        End Function
#End Region

#Region "ICopyPastable メンバ"

        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
            ' Fixed tag that does not depend on the list's contents.
            Return "DataObjectV30"
        End Function

#End Region

#Region "ICloneable メンバ"

        ''' <summary>
        ''' Returns the deep copy from Copy, typed as Object. ICloneable is reached through
        ''' ICopyPastable, since the class names no other interface.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Me.Copy
        End Function

#End Region


#Region "ISerializable メンバ"
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            ' Only sets the type to deserialize as; no items are written into info.
            info.SetType(GetType(CTrackInfoCollection))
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
