' Holds the data objects for a device's address book: a typed list of devices, numbered address
' entries (CAbbr) with their collection, and small holders for address, copy and default-job
' settings. Each class pairs a member-by-member Copy, which also copies the nested objects, with a
' field-by-field Equals, so callers can take a snapshot of the data and later compare against it.
' CAbbr stores its state as strings plus one edit flag, and its query methods turn the send-mode,
' send-group and model strings and that flag into enum or Boolean answers. CAbbrCollection sums
' these per-entry answers into counts, error and edit checks and lookup by number, and it supports
' copy-paste through ICopyPastable.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device
Imports System.Runtime.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine

Namespace Global.DRADEVIO.bt.psa.v3.DataObjectV30B
#Region "DeviceList"
    'このクラスは、Listを保持する目的で作られている。
    ''' <summary>
    ''' 情報の集合 </summary>
    <System.Xml.Serialization.XmlType(namespace:="DataObject")> _
    Public Class CDeviceList
        Inherits CollectionBase

        '''<summary>プロパティ</summary>
        Default Public Property Item(ByVal index As Integer) As CDevice
            Get
                ' Elements live in CollectionBase's untyped List and are cast back to CDevice on
                ' read. An index outside 0 to Count - 1 raises from the inner list.
                Return CType(List(index), CDevice)
            End Get
            Set(ByVal value As CDevice)
                List(index) = value
            End Set
        End Property

        '''<summary>追加</summary>
        Public Function Add(ByVal value As CDevice) As Integer
            ' Returns the zero-based position the inner list reports for the new element. For
            ' example, adding to a list of three returns 3.
            Return List.Add(value)
        End Function

        '''<summary>検索</summary>
        Public Function IndexOf(ByVal value As CDevice) As Integer
            Return List.IndexOf(value)
        End Function

        '''<summary>挿入</summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CDevice)
            List.Insert(index, value)
        End Sub

        '''<summary>削除</summary>
        Public Sub Remove(ByVal value As CDevice)
            List.Remove(value)
        End Sub

        '''<summary>包含判定</summary>
        Public Function Contains(ByVal value As CDevice) As Boolean
            Return List.Contains(value)
        End Function

        '''<summary>複写</summary>
        Public Function Copy() As CDeviceList
            ' Fills a new list with each element's own Copy, so the result holds no CDevice
            ' instance of this list. An empty list yields an empty copy.
            Dim objCopySource As CDeviceList = New CDeviceList
            Dim index As Integer
            For index = 0 To Count - 1 Step 1
                objCopySource.Add(Me.Item(index).Copy)
            Next
            Return objCopySource
        End Function

        '''<summary>比較</summary>
        Public Shadows Function Equals(ByVal objInfo As CDeviceList) As Boolean
            'メンバー比較
            If (objInfo Is Nothing) Then Return (False) 'リストなし
            ' The count check runs first, so the loop below can read both lists at the same index
            ' without passing the end of either one.
            If (objInfo.Count <> Count) Then Return (False)   '数が異なる
            Dim index As Integer
            For index = 0 To Count - 1 Step 1
                ' The comparison goes by position: the same devices in a different order make the
                ' lists unequal. Equals is called on the argument's element, with this list's
                ' element as its parameter.
                If (objInfo(index).Equals(Me.Item(index))) = False Then Return (False)  'メンバー中に同じものがない
            Next
            'その他の共通項目比較
            Return (True)   '全て一致
        End Function

    End Class
#End Region 'DeviceList
End Namespace

Namespace Address
#Region "Device.Address.Abbr"
    ''' <summary>
    ''' An address-book entry with a text number, content fields that map to the device paths named
    ''' in the trailing comments, three nested configuration objects, and an edit flag that tracks
    ''' its state in an editing session.
    ''' </summary>
    <System.Xml.Serialization.XmlType(namespace:="DataObjectV30B.Device.Address")> _
    Public Class CAbbr

#Region "property"
#Region " No "
        Private myAbbrNo As String = ""      '/DefaultAddress/DefulatAddressNo
        '''<summary>番号</summary>
        Public Property AbbrNo() As String
            Get
                Return (Me.myAbbrNo)
            End Get
            Set(ByVal Value As String)
                myAbbrNo = Value
            End Set
        End Property
        ''' <summary>
        ''' Same four-digit width that DispAbbrNo pads to, although DispAbbrNo writes the 4 as a
        ''' literal.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 4

#End Region ' No 
#Region " Name，Options@00 "
        Private myName As String = ""       '/DefaultAddress/Parameter@00 
        '''<summary>宛先名称</summary>
        Public Property Name() As String
            Get
                Return (Me.myName)
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

#End Region ' Name，Options@00 
#Region " SearchKey，Options@10 "
        ''' <summary>
        ''' Starts empty here, but SetDefault sets it to "Other", so a new instance and a defaulted
        ''' one differ in this field.
        ''' </summary>
        Private mySearchKey As String = ""  '/DefaultAddress/Parameter@10
        Public Property SearchKey() As String
            Get
                Return (Me.mySearchKey)
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property

#End Region ' SearchKey，Options@10 
#Region " WellUse，Options@08、Options@C5 BindingSource用 "
        ''' <summary>
        ''' Kept as text, starting as "False", so binding and XML carry it as a string. IsWellUse
        ''' converts it to and from Boolean.
        ''' </summary>
        Private myWellUse As String = False.ToString
        '''<summary>よく使う宛先</summary>
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property

#End Region ' WellUse，Options@08、Options@C5 BindingSource用 
#Region "CommunicationSetting"
        Private myEnableCommunicationSetting As String = ""
        '''<summary>CommunicationSetting</summary>
        Public Property EnableCommunicationSetting() As String
            Get
                Return (Me.myEnableCommunicationSetting)
            End Get
            Set(ByVal Value As String)
                Me.myEnableCommunicationSetting = Value

            End Set
        End Property
#End Region 'CommunicationSetting

#Region " SendConfiguration "
        ''' <summary>
        ''' Created along with the entry, so Copy, Equals and SetDefault can call into it at once,
        ''' unless a caller later assigns Nothing through the setter.
        ''' </summary>
        Private mySendConfiguration As New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CSendConfiguration
        Public Property SendConfiguration() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CSendConfiguration
            Get
                Return (Me.mySendConfiguration)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CSendConfiguration)
                Me.mySendConfiguration = Value
            End Set
        End Property

#End Region 'SendConfiguration
#Region " FaxConfiguration "
        Private myFaxConfiguration As New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CFaxConfiguration
        Public Property FaxConfiguration() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CFaxConfiguration
            Get
                Return (Me.myFaxConfiguration)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CFaxConfiguration)
                Me.myFaxConfiguration = Value
            End Set
        End Property

#End Region 'FaxConfiguration 
#Region " EditFlag "
        ''' <summary>
        ''' New entries start as NotRegistered. IsEntry, IsEdited and IsError all read only this
        ''' field, and SetDefault resets it only when asked to.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered  '新規
        '''<summary>編集種別</summary>
        Public Property EditFlag() As EEditFlag
            Get
                Return (Me.myEditFlag)
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

#End Region ' EditFlag 
#Region " ReferLicence "
        Private myReferLicence As New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CReferLicence

        Public Property ReferLicence() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CReferLicence
            Get
                Return (Me.myReferLicence)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CReferLicence)
                Me.myReferLicence = Value
            End Set
        End Property

#End Region 'ReferLicence

#End Region ' property

#Region " construction "
        Public Sub New()
        End Sub

#End Region ' construction

#Region " method "
#Region " copy "
        ''' <summary>複写</summary>
        Public Function Copy() As CAbbr
            ' The strings are assigned straight across, since .NET strings are immutable. The
            ' three nested objects are copied through their own Copy, so changing the copy's send,
            ' fax or licence settings leaves this entry alone. EditFlag is carried over, but the
            ' two linked flags below are not.
            Dim obj As New CAbbr
            With obj
                .AbbrNo = Me.AbbrNo
                .EditFlag = Me.EditFlag
                .Name = Me.Name
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                .SendConfiguration = Me.SendConfiguration.Copy()
                .FaxConfiguration = Me.FaxConfiguration.Copy()
                .ReferLicence = Me.ReferLicence.Copy()
            End With
            Return obj
        End Function

#End Region ' copy
#Region " equals "
        '''<summary>比較</summary>
        Public Shadows Function Equals(ByVal objInfo As CAbbr) As Boolean
            ' Compares the eight content fields in order and returns at the first difference.
            ' EditFlag is not compared, so an entry and a copy whose edit state has since changed
            ' still compare equal.
            Dim target As CAbbr
            target = objInfo
            'メンバー比較
            If Me.AbbrNo.Equals(target.AbbrNo) = False Then Return False
            If Me.Name.Equals(target.Name) = False Then Return False
            If Me.SearchKey.Equals(target.SearchKey) = False Then Return False
            If Me.WellUse.Equals(target.WellUse) = False Then Return False
            If Me.EnableCommunicationSetting.Equals(target.EnableCommunicationSetting) = False Then Return False
            If Me.SendConfiguration.Equals(target.SendConfiguration) = False Then Return False
            If Me.FaxConfiguration.Equals(target.FaxConfiguration) = False Then Return False
            If Me.ReferLicence.Equals(target.ReferLicence) = False Then Return False
            target = Nothing
            Return True
        End Function

#End Region ' equals
#Region " SetDefault "
        ''' <summary>デフォルト値設定</summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit True, the entry also loses its number and returns to NotRegistered.
            ' With False, it keeps both and only its content is reset. For example, an entry
            ' "0012" marked Registered and reset with False keeps "0012" and Registered, but gets
            ' an empty name and SearchKey "Other".
            If _DoInit Then
                Me.myAbbrNo = ""                                '/DefaultAddress/DefulatAddressNo
                Me.myEditFlag = EEditFlag.NotRegistered
            End If
            Me.myName = ""                                      '/DefaultAddress/Parameter@00
            Me.mySearchKey = "Other"                            '/DefaultAddress/Parameter@10
            Me.myWellUse = False.ToString                             '/DefaultAddress/Options@08
            Me.myEnableCommunicationSetting = ""            '/DefaultAddress/Options@21
            ' The nested objects are reset in place instead of being replaced, so any reference
            ' already held to them sees the defaults.
            Me.mySendConfiguration.SetDefault()             '/DefaultAddress/Parameter@20
            Me.myFaxConfiguration.SetDefault()              '/DefaultAddress/Parameter@60
            Me.myReferLicence.SetDefault()
        End Sub

#End Region ' SetDefault
#Region " other method "
        ''' <summary>
        ''' <para>ディスプレイ用番号取得</para>
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                ' For example, "5" becomes "0005". "12345" stays as it is, because PadLeft never
                ' truncates. Text that is empty or not numeric shows as an empty string.
                If IsNumeric(Me.myAbbrNo) Then
                    Return (Me.myAbbrNo.PadLeft(4, "0"c))
                Else
                    Return ("")
                End If
            End Get
        End Property

        ''' <summary><para>よく使う宛先が設定されているか</para></summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' CBool reads the stored text ("True" or "False"). The setter writes CStr of the
                ' Boolean, which gives those same words, so a value set here reads back unchanged.
                Return CBool(Me.myWellUse)
            End Get
            Set(ByVal _bln As Boolean)
                Me.myWellUse = CStr(_bln)
            End Set
        End Property

        ''' <summary><para>Entryが存在するか</para></summary>
        ''' <returns>AbbrList.ItemByAbbrNo(_AbbrNo).IsExist になるべく置き換え</returns>
        Public Function IsEntry() As Boolean
            'エントリーがあればTrue
            Select Case Me.myEditFlag
                ' An entry exists once it is registered or has been added or changed in this
                ' session. Deleted, NotRegistered and the error states do not count.
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function

        ''' <summary><para>編集されているか</para></summary>
        Public Function IsEdited() As Boolean
            'EditFlagが編集、追加、削除ならTrue
            Dim _d As EEditFlag = Me.myEditFlag
            Select Case _d
                ' Unlike IsEntry, Deleted counts here and Registered does not. An untouched
                ' registered entry is therefore an entry but not edited, and a deleted one is
                ' edited but not an entry.
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function

        ''' <summary><para>エラー状態か？</para></summary>
        Public Function IsError() As Boolean
            '登録済み番号重複 または 未登録番号重複が状態変数に設定されているならTrue
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function

        ''' <summary><para>Entryが存在するか(ログミレ制御用)</para></summary>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls, and each only reads the flag. An entry in an error state
            ' still counts as present, while a Deleted or NotRegistered entry does not.
            Return (Me.IsEntry Or Me.IsError)
        End Function

        ''' <summary>送信モードがBoxか確認</summary>
        Public Function IsSendModeTypeBox() As Boolean
            ' BoxBody and BoxFiery are treated as box modes along with plain Box, so callers don't
            ' have to check the variants one by one.
            Select Case Me.WhatIsMySendMode
                Case SendModeType.Box, SendModeType.BoxBody, SendModeType.BoxFiery
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary><para>SendModeの種類が何か？</para></summary>
        Public Function WhatIsMySendMode() As SendModeType
            ' The match is exact and case-sensitive against the send-mode text of the nested
            ' address info. An empty string means NotRegistered, which is distinct from the
            ' explicit "None".
            Dim str As String = Me.mySendConfiguration.AddressInfo.SendMode
            If str = "Email" Then
                Return (SendModeType.Email)
            ElseIf str = "Ftp" Then
                Return (SendModeType.Ftp)
            ElseIf str = "Smb" Then
                Return (SendModeType.Smb)
            ElseIf str = "Fax" Then
                Return (SendModeType.Fax)
            ElseIf str = "Box" Then
                Return (SendModeType.Box)
            ElseIf str = "Ifax" Then
                Return (SendModeType.Ifax)
            ElseIf str = "Abbr" Then
                Return (SendModeType.Abbr)
            ElseIf str = "GroupAbbr" Then
                Return (SendModeType.GroupAbbr)
            ElseIf str = "UniversalSend" Then
                Return (SendModeType.UniversalSend)
            ElseIf str = "None" Then
                Return (SendModeType.None)
            ElseIf str = "" Then
                Return (SendModeType.NotRegistered)
            ElseIf str = "BoxBody" Then
                Return (SendModeType.BoxBody)
            ElseIf str = "BoxFiery" Then
                Return (SendModeType.BoxFiery)
            ElseIf str = "SipFax" Then
                Return (SendModeType.SipFax)
            ElseIf str = "IPAddressFax" Then
                Return (SendModeType.IPAddressFax)
            End If
        End Function

        ''' <summary><para>ScanとFaxの区別は何か?</para></summary>
        Public Function WhatIsMySendGroup() As SendGroupType
            ' Only the exact texts "Scan" and "Fax" are recognised. Any other value, including an
            ' empty one, maps to DoNotCare, so IsSendGroupScan and IsSendGroupFax are then both
            ' False.
            Select Case Me.mySendConfiguration.SendGroup
                Case "Scan"
                    Return SendGroupType.Scan
                Case "Fax"
                    Return SendGroupType.Fax
                Case Else
                    Return SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>送信グループがScanか確認</summary>
        Public Function IsSendGroupScan() As Boolean
            If Me.WhatIsMySendGroup = SendGroupType.Scan Then Return (True) Else Return (False)
        End Function

        ''' <summary>送信グループがFaxか確認</summary>
        Public Function IsSendGroupFax() As Boolean
            If Me.WhatIsMySendGroup = SendGroupType.Fax Then Return (True) Else Return (False)
        End Function

        ''' <summary><para>MonochromeとColorの区別は何か?</para></summary>
        Public Function WhatIsMyTargetModel() As TargetModelType
            ' Reads the model text from the fax configuration's network fax mode. Only the exact
            ' words "Monochrome" and "Color" are matched.
            Select Case Me.myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome" : Return (TargetModelType.Monochrome)
                Case "Color" : Return (TargetModelType.Color)
            End Select
        End Function

#End Region ' other method
#End Region ' method

#Region "Bulk maintenance (004)"
        ''' <summary>Whether a forwarding or a TSI setting of the device names the entry (not written).</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLinkedToForward() As Boolean
        ''' <summary>
        ''' Both flags are auto-implemented and marked XmlIgnore, so they are never serialized.
        ''' Copy, Equals, SetDefault and GetKeyString all leave them out.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLinkedToTsi() As Boolean

        ''' <summary>
        ''' The entry's content without its number (name, search key, often-used mark, send mode and
        ''' destination, one a line): entries at different numbers with the same content give the same key.
        ''' </summary>
        Public Function GetKeyString() As String
            ' The key leaves out AbbrNo and EditFlag. For example, entries "0001" and "0007" both
            ' named "Sales" with key "Other", "False", "Email" and the same address string give
            ' one identical five-line key, which lets callers find duplicate content.
            Return String.Join(ControlChars.CrLf, New String() {Name, SearchKey, WellUse, SendConfiguration.AddressInfo.SendMode, SendConfiguration.AddressInfo.GetAddressString()})
        End Function
#End Region
    End Class

    ''' <summary>
    ''' A typed, serializable list of CAbbr entries. Its aggregate checks each scan every element
    ''' through the per-entry methods, and it exposes its data for copy-paste through ICopyPastable.
    ''' </summary>
    <Serializable()> _
    <System.Xml.Serialization.XmlType(namespace:="DataObjectV30B.Device.Address")> _
    Public Class CAbbrCollection
        Inherits CollectionBase
        Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

#Region "Constant（定数）"
        ''' <summary>最大数</summary>
        Public Const COUNT_MAX As Integer = 2000
#End Region

#Region " Default ABbr list "
        '''<summary>プロパティ</summary>
        Default Public Property Item(ByVal index As Integer) As CAbbr
            Get
                ' The cast back from the untyped inner list. An index outside the range raises
                ' from that list.
                Return CType(List(index), CAbbr)
            End Get
            Set(ByVal value As CAbbr)
                List(index) = value
            End Set
        End Property

        '''<summary>追加</summary>
        Public Function Add(ByVal value As CAbbr) As Integer
            Return List.Add(value)
        End Function

        '''<summary>検索</summary>
        Public Function IndexOf(ByVal value As CAbbr) As Integer
            Return List.IndexOf(value)
        End Function

        '''<summary>挿入</summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
            List.Insert(index, value)
        End Sub

        '''<summary>削除</summary>
        Public Sub Remove(ByVal value As CAbbr)
            List.Remove(value)
        End Sub

        '''<summary>包含判定</summary>
        Public Function Contains(ByVal value As CAbbr) As Boolean
            Return List.Contains(value)
        End Function

        '''<summary>複写</summary>
        Public Function Copy() As CAbbrCollection
            ' Each entry is copied through CAbbr.Copy, so the new collection shares no entry or
            ' nested configuration with this one.
            Dim objCopySource As CAbbrCollection = New CAbbrCollection
            Dim index As Integer
            For index = 0 To Count - 1 Step 1
                objCopySource.Add(Me.Item(index).Copy)
            Next
            Return objCopySource
        End Function

        '''<summary>比較</summary>
        Public Shadows Function Equals(ByVal objInfo As CAbbrCollection) As Boolean
            'メンバー比較
            If (objInfo Is Nothing) Then Return (False) 'リストなし
            If (objInfo.Count <> Count) Then Return (False)   '数が異なる
            Dim index As Integer
            For index = 0 To Count - 1 Step 1
                ' The comparison goes by position and uses CAbbr.Equals, which ignores EditFlag.
                ' The same entries in another order make the collections unequal.
                If (objInfo(index).Equals(Me.Item(index))) = False Then Return (False)  'メンバー中に同じものがない
            Next
            'その他の共通項目比較
            Return (True)   '全て一致
        End Function

        '''<summary><para>登録されているアドレス数を返す</para></summary>
        Public Function GetEntryCount() As Integer
            ' Counts only entries marked Registered. Added or modified entries are not counted
            ' here, even though IsEntry treats them as existing.
            Dim tmp_count As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If (Me.Item(i).EditFlag = EEditFlag.Registered) Then tmp_count += 1
            Next
            Return (tmp_count)
        End Function

        '''<summary><para>登録されているアドレス数を返す(送信モード制限付き)</para></summary>
        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
            ' A missing or empty mode returns 0 before the loop. Otherwise an entry is counted
            ' only if it is Registered and its send-mode text matches exactly. For example,
            ' "Email" counts two of three registered entries when the third is "Fax".
            If CountSendMode Is Nothing OrElse "".Equals(CountSendMode) Then Return 0
            Dim tmp_count As Integer
            tmp_count = 0
            For i As Integer = 0 To Me.Count - 1
                If (Me.Item(i).EditFlag = EEditFlag.Registered AndAlso _
                    CountSendMode.Equals(Me.Item(i).SendConfiguration.AddressInfo.SendMode)) Then tmp_count += 1
            Next
            Return (tmp_count)
        End Function

        '''<summary><para>エラー状態のアドレスがあるか</para></summary>
        Public Function IsError() As Boolean
            Dim i As Integer
            For i = 0 To Me.Count - 1 Step 1
                ' Stops at the first entry in either error state. An empty collection returns
                ' False.
                If (Me.Item(i).IsError <> False) Then Return (True)
            Next
            Return (False)
        End Function

        '''<summary><para>編集途中で残っているAbbrがあるか</para></summary>
        Public Function IsEdited() As Boolean
            Dim i As Integer
            For i = 0 To Me.Count - 1 Step 1
                ' Stops at the first entry that is modified, added or deleted. An empty collection
                ' returns False.
                If (Me.Item(i).IsEdited <> False) Then Return (True)
            Next
            Return (False)
        End Function

        ''' <summary><para>AbbrNoで検索 DefaultAbbr.Item("0005")</para></summary>
        ''' <returns>見つからない場合 nothing</returns>
        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                ' The lookup is a linear scan with an exact string match, so the key must carry
                ' the same zero padding as the stored number. When two entries share a number, the
                ' first one wins.
                For i As Integer = 0 To Me.Count - 1
                    If key.Equals(Me.Item(i).AbbrNo) Then Return Me.Item(i)
                Next
                Return Nothing
            End Get
        End Property

#End Region ' Default ABbr list

#Region "ICopyPastable Interface"
        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            ' A fixed tag that the copy-paste side can use to tell this data format apart from
            ' others.
            Return ("DataObjectV30B")
        End Function

        Public Function Clone() As Object Implements ICopyPastable.Clone
            ' Clone hands back a full Copy, so pasted data never shares entries with the source.
            Return Me.Copy
        End Function

        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            ' Only the runtime type is recorded. No member values are added to the serialization
            ' info.
            info.SetType(GetType(CAbbrCollection))
        End Sub

        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            ' Reports the number of entries through the copy-paste interface.
            Return Me.Count
        End Function
#End Region 'ICopyPastable Interface
    End Class
#End Region ' Device.Address.Abbr

#Region " Device.Address.CAddress "
    <System.Xml.Serialization.XmlType(namespace:="DataObjectV30B.Device.Address")> _
    Public Class CAddressConfiguration

#Region " property "
        ''' <summary>
        ''' The three settings are kept as raw text, starting empty. Copy and Equals treat them as
        ''' plain strings.
        ''' </summary>
        Private mySupport As String = ""
        Public Property Support() As String
            Get
                Return (Me.mySupport)
            End Get
            Set(ByVal Value As String)
                mySupport = Value
            End Set
        End Property

        Private myMaxValue As String = ""
        Public Property MaxValue() As String
            Get
                Return (Me.myMaxValue)
            End Get
            Set(ByVal Value As String)
                myMaxValue = Value
            End Set
        End Property

        Private myUserEdit As String = ""
        Public Property UserEdit() As String
            Get
                Return (Me.myUserEdit)
            End Get
            Set(ByVal Value As String)
                myUserEdit = Value
            End Set
        End Property

#End Region 'property

#Region " construction "
        Public Sub New()
        End Sub

#End Region 'construction

#Region " method "
#Region " Copy "
        '''<summary>複写</summary>
        Public Function Copy() As CAddressConfiguration
            ' All three fields are strings, so assigning them across gives an independent copy.
            Dim obj As New CAddressConfiguration
            With obj
                .Support = Me.Support
                .MaxValue = Me.MaxValue
                .UserEdit = Me.UserEdit
            End With
            Return obj
        End Function

#End Region 'Copy
#Region " Equals "

        '''<summary>比較</summary>
        Public Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
            ' Returns False at the first field that differs, using ordinal, case-sensitive string
            ' comparison.
            Dim target As CAddressConfiguration
            target = objInfo
            'メンバー比較
            If Me.Support.Equals(target.Support) = False Then Return (False)
            If Me.MaxValue.Equals(target.MaxValue) = False Then Return (False)
            If Me.UserEdit.Equals(target.UserEdit) = False Then Return (False)
            'その他の共通項目比較
            target = Nothing
            Return (True)   '全て一致
        End Function

#End Region 'Equals
#End Region 'method
    End Class
#End Region 'Device.Address.CAddress

#Region " Device.Address.CCopyConfiguration "
    <System.Xml.Serialization.XmlType(namespace:="DataObjectV30B.Device.Address")> _
    Public Class CCopyConfiguration

#Region " property "
        Private mySupport As String = ""
        Public Property Support() As String
            Get
                Return (Me.mySupport)
            End Get
            Set(ByVal Value As String)
                mySupport = Value
            End Set
        End Property

        Private myMaxValue As String = ""
        Public Property MaxValue() As String
            Get
                Return (Me.myMaxValue)
            End Get
            Set(ByVal Value As String)
                myMaxValue = Value
            End Set
        End Property
#End Region 'property
#Region " construction "
        Public Sub New()
        End Sub

#End Region 'construction
#Region " method "
#Region " Copy "
        '''<summary>複写</summary>
        Public Function Copy() As CCopyConfiguration
            ' Copies both text fields. Strings are immutable, so the copy is independent.
            Dim obj As New CCopyConfiguration
            With obj
                .Support = Me.Support
                .MaxValue = Me.MaxValue
            End With
            Return obj
        End Function

#End Region 'Copy
#Region " Equals "

        '''<summary>比較</summary>
        Public Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean
            ' Compares Support and then MaxValue by ordinal string equality.
            Dim target As CCopyConfiguration
            target = objInfo
            'メンバー比較
            If Me.Support.Equals(target.Support) = False Then Return (False)
            If Me.MaxValue.Equals(target.MaxValue) = False Then Return (False)
            'その他の共通項目比較
            target = Nothing
            Return (True)   '全て一致
        End Function

#End Region 'Equals
#End Region 'method
    End Class
#End Region 'Device.Address.CCopyConfiguration

#Region " Device.Address.DefaultAddress.DefulatAddressSetting "
    <System.Xml.Serialization.XmlType(namespace:="DataObjectV30B.Device.Address")> _
    Public Class CDefulatAddressSetting

#Region " property "
#Region " DefaultScanJob "
        ''' <summary>
        ''' Each default job holder is created along with the setting, so Copy and Equals can call
        ''' into it directly.
        ''' </summary>
        Private myDefaultScanJob As New CProgramKey
        '''<summary>スキャンジョブ</summary>
        Public Property DefaultScanJob() As CProgramKey
            Get
                Return (myDefaultScanJob)
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultScanJob = Value
            End Set
        End Property

#End Region 'DefaultScanJob
#Region " DefaultFaxJob "
        Private myDefaultFaxJob As New CProgramKey
        '''<summary>FAXジョブ</summary>
        Public Property DefaultFaxJob() As CProgramKey
            Get
                Return (myDefaultFaxJob)
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultFaxJob = Value
            End Set
        End Property

#End Region 'DefaultFaxJob
#Region " DefaultSendJob "
        Private myDefaultSendJob As New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CSendJobInf
        Public Property DefaultSendJob() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CSendJobInf
            Get
                Return Me.myDefaultSendJob
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CSendJobInf)
                Me.myDefaultSendJob = value
            End Set
        End Property

#End Region 'DefaultSendJob

#End Region 'property
#Region " construction "
        '''<summary>ｺﾝｽﾄﾗｸﾀ</summary>
        Public Sub New()
        End Sub

#End Region 'construction
#Region " method "
#Region " Copy "
        '''<summary>複写</summary>
        Public Function Copy() As CDefulatAddressSetting
            ' Each of the three job objects is copied through its own Copy, so the result holds no
            ' reference to this setting's job objects.
            Dim obj As New CDefulatAddressSetting
            With obj
                .DefaultScanJob = Me.DefaultScanJob.Copy
                .DefaultFaxJob = Me.DefaultFaxJob.Copy
                .DefaultSendJob = Me.DefaultSendJob.Copy()
            End With
            Return (obj)
        End Function

#End Region 'Copy
#Region " Equals "

        '''<summary>比較</summary>
        Public Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
            ' The three job objects are compared in order through their own Equals, stopping at
            ' the first one that differs.
            Dim target As CDefulatAddressSetting
            target = objInfo
            'メンバー比較
            If Me.DefaultScanJob.Equals(target.DefaultScanJob) = False Then Return (False)
            If Me.DefaultFaxJob.Equals(target.DefaultFaxJob) = False Then Return (False)
            If Me.DefaultSendJob.Equals(target.DefaultSendJob) = False Then Return (False)
            'その他の共通項目比較
            target = Nothing
            Return (True)   '全て一致
        End Function

#End Region 'Equals
#End Region 'method
    End Class
#End Region 'Device.Address.DefaultAddress.DefulatAddressSetting

End Namespace
