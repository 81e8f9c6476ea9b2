' Models one server group's settings as strings and two nested setting objects, plus a typed list
' of such groups, both written and read by XmlSerializer under the XmlType names. Each group
' carries an EditFlag that records whether it was loaded, appended, modified, deleted or failed.
' IsEntry, IsEdited, IsError, IsDeleted and IsExist read only that flag, never the field values.
' Copy builds a deep copy that clones the reconnect and card-write settings through their own
' Copy, while Equals compares the values field by field and leaves EditFlag out. The list repeats
' Copy and Equals element by element, and its IsError and IsEdited return True as soon as any
' group does.
Option Explicit On

Imports System
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' The XmlType name, not the class name, is what appears in XML; the public read-write
    ''' properties are serialized, and XmlIgnore keeps IsEntryInfo out.
    ''' </summary>
    <XmlType(TypeName:="IccServerGroupInfo")> _
    Public Class CIccServerGroupInfo

        ''' <summary>
        ''' Slot number kept as text; IsDefault parses it as a number, while Equals and Copy treat
        ''' it as a plain string.
        ''' </summary>
        Private myIndex As String               'Index (番号1～4)
        ''' <summary>
        ''' Boolean text, "False" by default; IsEntryInfo reads and writes the same field as a
        ''' Boolean.
        ''' </summary>
        Private myEntry As String               'エントリー
        Private myServerGroupName As String     'SERVER GROUP NAME
        Private myServerSelect1 As String       'SERVER SELECT1	  '1
        ''' <summary>
        ''' Stored as text; the constructor and SetDefault set "0", and nothing in this type
        ''' enforces the range noted beside it.
        ''' </summary>
        Private myServerSelect2 As String       'SERVER SELECT2	  '0-4
        Private myServerGroupConnectSetting As String   'SERVER GROUP CONNECT SETTING
        ''' <summary>
        ''' Created in the constructor and in SetDefault; Copy and Equals call its methods, so it
        ''' has to hold an object whenever they run.
        ''' </summary>
        Private myServerReconnectSetting As CServerReconnectSetting 'SERVER RECONNECT
        ''' <summary>
        ''' Same rule as the reconnect setting: created up front, cloned by Copy and compared
        ''' through its own Equals.
        ''' </summary>
        Private myCardInformationWriteSetting As CCardInformationWriteSetting 'CardInformationWrite
        Private myCardSearchAttribute As String ' WIA-S DPWS キャラクタセット
        Private mySynchronizedServer As String  ' 同期がとれているサーバーアドレス
        ''' <summary>
        ''' Kept apart from the values: only the state queries read it, Equals ignores it and Copy
        ''' carries it over.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag   'エディットフラグ
#Region "定数定義"
        'ServerGroupConnectSetting
        Public Const ServerGroupConnectSetting_RoundRobinEnable As String = "RoundRobinEnable"
        ''' <summary>
        ''' GetServerGroupConnectSettingType matches these two strings exactly, case included, so
        ''' "roundrobinenable" maps to neither member.
        ''' </summary>
        Public Const ServerGroupConnectSetting_RoundRobinDisable As String = "RoundRobinDisable"
        ' WIA-S DPWS キャラクタセット
        Public Const CardSearchAttribute_CapitalAndSmall As String = "CapitalAndSmall"
        Public Const CardSearchAttribute_CapitalLetter As String = "CapitalLetter"
        Public Const CardSearchAttribute_SmallLetter As String = "SmallLetter"
#End Region 'End 定数定義

        ''' <summary>
        ''' Index (番号)
        ''' </summary>
        Public Property Index() As String
            Get
                Return (myIndex)
            End Get
            Set(ByVal value As String)
                ' No validation on set; text that is not numeric makes IsDefault return False.
                myIndex = value
            End Set
        End Property ' IA01-IA04

        ''' <summary>
        ''' エントリー
        ''' </summary>
        Public Property Entry() As String
            Get
                Return (myEntry)
            End Get
            Set(ByVal value As String)
                ' Accepts any text; IsEntryInfo is the Boolean view of this same field and only
                ' works when the text converts to Boolean.
                myEntry = value
            End Set
        End Property ' ENTRY

        ''' <summary>
        ''' SERVER GROUP NAME
        ''' </summary>
        Public Property ServerGroupName() As String
            Get
                Return (myServerGroupName)
            End Get
            Set(ByVal value As String)
                myServerGroupName = value
            End Set
        End Property ' Server Group Name

        ''' <summary>
        ''' SERVER SELECT1
        ''' </summary>
        Public Property ServerSelect1() As String
            Get
                Return (myServerSelect1)
            End Get
            Set(ByVal value As String)
                myServerSelect1 = value
            End Set
        End Property ' Server Select1

        ''' <summary>
        ''' SERVER SELECT2
        ''' </summary>
        Public Property ServerSelect2() As String
            Get
                Return (myServerSelect2)
            End Get
            Set(ByVal value As String)
                myServerSelect2 = value
            End Set
        End Property ' Server Select2

        ''' <summary>
        ''' SERVER GROUP CONNECT SETTING
        ''' </summary>
        Public Property ServerGroupConnectSetting() As String
            Get
                Return (myServerGroupConnectSetting)
            End Get
            Set(ByVal value As String)
                myServerGroupConnectSetting = value
            End Set
        End Property ' Server Group Connect Setting

        ''' <summary>
        ''' SERVER RECONNECT
        ''' </summary>
        Public Property ServerReconnectSetting() As CServerReconnectSetting
            Get
                Return (myServerReconnectSetting)
            End Get
            Set(ByVal value As CServerReconnectSetting)
                ' Stores the caller's reference, not a copy, so later changes made through that
                ' reference also change this group.
                myServerReconnectSetting = value
            End Set
        End Property ' Server Reconnect Setting

        ''' <summary>
        ''' エディットフラグ
        ''' </summary>
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return (myEditFlag)
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                ' Changing the flag by itself changes what every state query reports; no field
                ' value is checked.
                myEditFlag = value
            End Set
        End Property ' EditFlg

        ''' <summary>
        ''' Card Information Writeオブジェクト
        ''' </summary>
        Public Property CardInformationWriteSetting() As CCardInformationWriteSetting
            Get
                Return myCardInformationWriteSetting
            End Get
            Set(ByVal value As CCardInformationWriteSetting)
                ' Also stores the caller's reference; only Copy produces a separate object.
                myCardInformationWriteSetting = value
            End Set
        End Property 'CardInformationWriteSetting

        ' WIA-S DPWS キャラクタセット
        Property CardSearchAttribute() As String
            Get
                Return myCardSearchAttribute
            End Get
            Set(ByVal value As String)
                myCardSearchAttribute = value
            End Set
        End Property

        ''' <summary>
        ''' 同期がとれているサーバーアドレス
        ''' </summary>
        Public Property SynchronizedServer() As String
            Get
                Return mySynchronizedServer
            End Get
            Set(value As String)
                mySynchronizedServer = value
            End Set
        End Property

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Gives every field a non-Nothing value so Copy and Equals can call String.Equals and
            ' the nested methods without null checks.
            MyBase.New()
            myIndex = "0"
            myEntry = "False"
            myServerGroupName = ""
            myServerSelect1 = ""
            myServerSelect2 = "0"
            myServerGroupConnectSetting = ServerGroupConnectSetting_RoundRobinEnable
            myServerReconnectSetting = New CServerReconnectSetting()
            myCardInformationWriteSetting = New CCardInformationWriteSetting()
            Me.CardSearchAttribute = CardSearchAttribute_CapitalAndSmall
            Me.SynchronizedServer = "0"
            ' NotRegistered makes IsEntry, IsEdited, IsError, IsDeleted and IsExist all return
            ' False for a new group.
            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        End Sub
#End Region

#Region "コピーメソッド"
        ''' <summary>
        ''' Starts from a fresh instance and overwrites each default. Strings can be shared because
        ''' they are immutable, while the nested settings are cloned so editing the copy leaves this
        ''' group untouched. EditFlag is copied too, so a Modified group yields a Modified copy.
        ''' </summary>
        Public Function Copy() As CIccServerGroupInfo
            Dim objInfo As New CIccServerGroupInfo()

            With objInfo
                .Index = Index
                .Entry = Entry
                .ServerGroupName = ServerGroupName
                .ServerSelect1 = ServerSelect1
                .ServerSelect2 = ServerSelect2
                .ServerGroupConnectSetting = ServerGroupConnectSetting
                .ServerReconnectSetting = ServerReconnectSetting.Copy()
                .CardInformationWriteSetting = CardInformationWriteSetting.Copy()
                ' WIA-S DPWS キャラクタセット
                .CardSearchAttribute = Me.CardSearchAttribute
                .SynchronizedServer = Me.SynchronizedServer
                .EditFlag = EditFlag
            End With

            Return objInfo

        End Function
#End Region

#Region "比較メソッド"
        ''' <summary>
        ''' Returns False at the first member that differs: text fields use ordinal String.Equals,
        ''' Entry ignores case, and the nested settings use their own Equals. The argument must be
        ''' an object because its members are read through the With block. EditFlag is not compared,
        ''' so a Registered group and a Modified copy with the same values are equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIccServerGroupInfo) As Boolean

            With objInfo
                ' Ordinal text comparison, so Index "01" and "1" differ here although IsDefault
                ' treats them as the same number.
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If

                ' Entryは大文字小文字を無視
                If Not Me.Entry.ToUpper().Equals(.Entry.ToUpper()) Then
                    Return False
                End If

                If Not Me.ServerGroupName.Equals(.ServerGroupName) Then
                    Return False
                End If

                If Not Me.ServerSelect1.Equals(.ServerSelect1) Then
                    Return False
                End If

                If Not Me.ServerSelect2.Equals(.ServerSelect2) Then
                    Return False
                End If

                If Not Me.ServerGroupConnectSetting.Equals(.ServerGroupConnectSetting) Then
                    Return False
                End If

                If Not Me.ServerReconnectSetting.Equals(.ServerReconnectSetting) Then
                    Return False
                End If

                If Not Me.CardInformationWriteSetting.Equals(.CardInformationWriteSetting) Then
                    Return False
                End If

                ' WIA-S DPWS キャラクタセット
                If Not Me.CardSearchAttribute.Equals(.CardSearchAttribute) Then
                    Return False
                End If

                If Not Me.SynchronizedServer.Equals(.SynchronizedServer) Then
                    Return False
                End If

                ' Reached only when all ten compared members match.
                Return True
            End With


        End Function
#End Region

#Region "エントリー情報判定処理"
        ''' <summary>
        ''' 登録対象かを示す値
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEntryInfo() As Boolean
            Get
                ' CType uses the Visual Basic string-to-Boolean rules: "True" or "false" convert,
                ' while text such as "yes" throws InvalidCastException.
                Return CType(myEntry, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is stored as its text, "True" or "False", the same form the
                ' constructor uses.
                myEntry = value
            End Set
        End Property ' IsEntryInfo()

        ''' <summary>
        ''' 登録対象かを取得
        ''' </summary>
        ''' <returns>
        '''   True  : 登録対象
        '''   False : 登録対象外
        ''' </returns>
        ''' <remaks>【注意】IsExist()と似ているが結果が異なる</remaks>
        Public Function IsEntry() As Boolean

            'EditFlagから判断
            Select Case myEditFlag
                ' Registered counts as an entry although it was never edited, which is where
                ' IsEntry and IsEdited disagree.
                Case Common.CEnumDefine.EEditFlag.Modified,
                        Common.CEnumDefine.EEditFlag.Appended,
                        Common.CEnumDefine.EEditFlag.Registered

                    'Modified         : 編集された
                    'Appended         : 新規で追加された(Registered以外)
                    'Registered       : 読込んだまま(未編集)
                    Return True

                ' Any flag not listed here, such as NotRegistered, OnError or OnErrorDuplicate,
                ' matches no Case, so the function ends and returns the Boolean default False.
                Case Common.CEnumDefine.EEditFlag.Deleted
                    'Deleted          : 初期化された(削除された)
                    Return False
            End Select

        End Function ' IsEntry() As Boolean

        ''' <summary>
        ''' 編集されたかを取得
        ''' </summary>
        ''' <returns>
        '''   True  : 編集された
        '''   False : 編集されていない
        ''' </returns>
        Public Function IsEdited() As Boolean

            'EditFlagから判断
            Select Case myEditFlag
                ' Deleted counts as an edit but Registered does not: a loaded, unchanged group
                ' gives IsEntry True and IsEdited False.
                Case Common.CEnumDefine.EEditFlag.Modified,
                        Common.CEnumDefine.EEditFlag.Appended,
                        Common.CEnumDefine.EEditFlag.Deleted

                    'Modified         : 編集された
                    'Appended         : 新規で追加された(Registered以外)
                    'Deleted          : 初期化された(削除された)
                    Return True

                Case Else
                    Return False

            End Select

        End Function ' IsEdited() As Boolean

        ''' <summary>
        ''' ERROR発生ならTrue
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                ' Both error variants count; the list-level IsError stops at the first group that
                ' reports this.
                Case Common.CEnumDefine.EEditFlag.OnError, _
                    Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function ' IsError() As Boolean

        ''' <summary>
        ''' 削除ならTrue
        ''' </summary>
        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function ' IsDeleted() As Boolean

        ''' <summary>
        ''' 登録対象かを取得
        ''' </summary>
        ''' <returns>
        '''   True  : 登録対象
        '''   False : 登録対象外
        ''' </returns>
        ''' <remarks>【注意】IsEntry()と似ているが結果が異なる</remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls, and each only reads the flag; the result adds the error
            ' flags to IsEntry's set, so OnErrorDuplicate gives IsEntry False but IsExist True.
            Return IsEntry() Or IsError()
        End Function ' IsExist() As Boolean

        ''' <summary>
        ''' デフォルト情報かを取得
        ''' </summary>
        ''' <returns>
        '''   True  : デフォルト情報
        '''   False : デフォルト情報ではない
        ''' </returns>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both values must pass IsNumeric first, so text that is not numeric returns False
            ' instead of reaching CInt and throwing.
            If Not IsNumeric(myIndex) Then
                Return False
            End If
            If Not IsNumeric(strDefaultNo) Then
                Return False
            End If
            ' Numeric comparison: Index "02" and strDefaultNo "2" both become 2 and match.
            If CInt(myIndex) = CInt(strDefaultNo) Then
                Return True
            End If
            Return False
        End Function ' IsDefault() As Boolean
#End Region

        ''' <summary>
        ''' 設定されているServerGroupConnectSettingを列挙体で返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetServerGroupConnectSettingType() As Common.CEnumDefine.ServerGroupConnectSettingType
            Select Case Me.myServerGroupConnectSetting
                Case ServerGroupConnectSetting_RoundRobinEnable
                    Return Common.CEnumDefine.ServerGroupConnectSettingType.RoundRobinEnable
                Case ServerGroupConnectSetting_RoundRobinDisable
                    Return Common.CEnumDefine.ServerGroupConnectSettingType.RoundRobinDisable
                ' Any other text matches no Case, and the function returns the default value of
                ' the enum type.
                Case Else
            End Select
        End Function

        ''' <summary>
        ''' Restores the constructor defaults for the values but keeps myIndex and myEditFlag, so
        ''' the group stays in its slot with its edit state. The nested settings are replaced with
        ''' new objects, which leaves any reference held elsewhere pointing at the old values.
        ''' </summary>
        Public Sub SetDefault()
            myEntry = "False"
            myServerGroupName = ""
            myServerSelect1 = ""
            myServerSelect2 = "0"
            myServerGroupConnectSetting = ServerGroupConnectSetting_RoundRobinEnable
            myServerReconnectSetting = New CServerReconnectSetting()
            myCardInformationWriteSetting = New CCardInformationWriteSetting()
            ' WIA-S DPWS キャラクタセット
            Me.CardSearchAttribute = CardSearchAttribute_CapitalAndSmall
            Me.SynchronizedServer = "0"
        End Sub

    End Class 'CIccServerGroupInfo

    ''' <summary>
    ''' Iccカード情報 リスト情報
    ''' </summary>
    <XmlType(TypeName:="IccServerGroupInfoList")> _
    Public Class CIccServerGroupInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' Typed access over CollectionBase.List; an index outside 0 to Count - 1 throws
        ''' ArgumentOutOfRangeException, and DirectCast throws InvalidCastException if some other
        ''' type was stored.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CIccServerGroupInfo
            Get
                Return DirectCast(List.Item(index), CIccServerGroupInfo)
            End Get
            Set(ByVal value As CIccServerGroupInfo)
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Appends at the end and returns the new element's position.
        ''' </summary>
        Public Function Add(ByVal value As CIccServerGroupInfo) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove use Object.Equals, which this type does not override, so
        ''' they find only the same instance, not a copy with equal values.
        ''' </summary>
        Public Function IndexOf(ByVal value As CIccServerGroupInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CIccServerGroupInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CIccServerGroupInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CIccServerGroupInfo) As Boolean
            Return List.Contains(value)
        End Function

#Region "コピーメソッド"
        ''' <summary>
        ''' Clones each group in order through its Copy, so the new list shares no groups with this
        ''' one; an empty list gives an empty copy.
        ''' </summary>
        Public Function Copy() As CIccServerGroupInfoList
            Dim objList As New CIccServerGroupInfoList()
            Dim i As Integer

            For i = 0 To Count - 1

                objList.Add(Me(i).Copy())
            Next

            Return objList

        End Function
#End Region

#Region "比較メソッド"
        ''' <summary>
        ''' Returns False at once for Nothing or a different Count; otherwise groups are compared
        ''' pairwise by position, so the same groups in another order are unequal, and EditFlag
        ''' differences are ignored.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIccServerGroupInfoList) As Boolean
            Dim i As Integer

            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i = 0 To Count - 1
                If Not objInfo(i).Equals(Me(i)) Then
                    Return False
                End If
            Next i

            Return True

        End Function
#End Region

        ''' <summary>
        ''' ERROR発生ならTrue
        ''' </summary>
        Public Function IsError() As Boolean
            Dim intIdx As Integer
            Dim objItem As CIccServerGroupInfo
            ' Stops at the first group with OnError or OnErrorDuplicate; an empty list returns
            ' False.
            For intIdx = 0 To Me.Count - 1
                objItem = DirectCast(Me.Item(intIdx), CIccServerGroupInfo)
                If objItem.IsError() Then
                    Return True
                End If
            Next
            Return False
        End Function ' IsError() As Boolean

        ''' <summary>
        ''' 編集されたかを取得
        ''' </summary>
        ''' <returns>
        '''   True  : 編集された
        '''   False : 編集されていない
        ''' </returns>
        Public Function IsEdited() As Boolean
            Dim intIdx As Integer
            Dim objInfo As CIccServerGroupInfo

            ' Same early-exit scan using each group's IsEdited: one Modified, Appended or Deleted
            ' group is enough, while Registered groups alone give False.
            For intIdx = 0 To Count - 1
                objInfo = DirectCast(Item(intIdx), CIccServerGroupInfo)

                If objInfo.IsEdited() Then
                    Return (True)
                End If
            Next intIdx

            Return (False)

        End Function ' IsEdited() As Boolean

    End Class 'CIccServerGroupInfoList
End Namespace
