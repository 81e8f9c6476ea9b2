' Defines plain data objects and typed lists for user-authentication parameters: ID/name pairs,
' five limit values with matching flags, and server-group entries. Each class exposes
' string-backed properties for XML serialization, a Copy that builds a new instance member by
' member, and an Equals overload that compares members in order and stops at the first difference.
' The two lists wrap CollectionBase, copy element by element and compare position by position, so
' order matters. CServerGroupInfo also carries an edit flag, which its predicate methods translate
' into entry, edited, error and deleted states, and its list rolls up the edited and error states
' across all items.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common

Namespace UserAuth.Parameter

    ''' <summary>
    ''' Pairs an ID string with a name string, both defaulting to empty; XmlType places the type in
    ''' a fixed XML namespace.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.UserAuth.Parameter")> _
    Public Class CSelectionData
        Private myID As String = ""
        Public Property ID() As String
            Get
                Return myID
            End Get
            Set(ByVal Value As String)
                myID = Value
            End Set
        End Property

        Private myName As String = ""
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Both fields are strings, so the copy shares no mutable state with this instance.
        ''' </summary>
        Public Overloads Function Copy() As CSelectionData
            Dim objNew As New CSelectionData
            With objNew
                .ID = Me.ID()
                .Name = Me.Name()
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' Matches on both ID and Name with case-sensitive comparison; objInfo must be non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSelectionData) As Boolean
            With objInfo
                If Me.ID.Equals(.ID) = False Then Return False
                If Me.Name.Equals(.Name) = False Then Return False
            End With
            Return True
        End Function
    End Class


    ''' <summary>
    ''' A strongly typed list over CollectionBase. The typed members only cast or forward to the
    ''' inner List, so the index rules and exceptions are those of that list.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.UserAuth.Parameter")> _
    Public Class CSelectionList
        Inherits CollectionBase
        Default Public Property Item(ByVal index As Integer) As CSelectionData
            Get
                ' The cast throws InvalidCastException if the inner list holds another type, which
                ' the typed Add and Insert here cannot put there.
                Return CType(List(index), CSelectionData)
            End Get
            Set(ByVal Value As CSelectionData)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CSelectionData) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove go through the inner list, which uses Object.Equals. The
        ''' typed Equals overload on CSelectionData does not override it, so these lookups match the
        ''' same instance, not another instance with the same ID and Name.
        ''' </summary>
        Public Function IndexOf(ByVal value As CSelectionData) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CSelectionData)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removes the first element that is this very instance; CollectionBase throws
        ''' ArgumentException when no such element is present.
        ''' </summary>
        Public Sub Remove(ByVal value As CSelectionData)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CSelectionData) As Boolean
            Return (List.Contains(value))
        End Function

#Region "CopyメソッドとEqualsメソッド"
        ''' <summary>
        ''' Builds a new list of element copies in the same order, so changing an element of the
        ''' copy leaves this list's elements untouched.
        ''' </summary>
        Public Overloads Function Copy() As CSelectionList
            Dim objNew As New CSelectionList
            Dim i As Integer = 0

            For i = 0 To Me.Count - 1
                objNew.Add(Me.Item(i).Copy)
            Next

            Return objNew
        End Function

        Public Overloads Function Equals(ByVal objInfo As CSelectionList) As Boolean
            Dim i As Integer

            ' A Nothing list is unequal, and a list of different length is unequal before any
            ' element is read; two empty lists are equal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i = 0 To Me.Count - 1
                ' The comparison is positional, so the same items in a different order are
                ' unequal. For example, [A,B] against [B,A] fails at index 0.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next

            Return True
        End Function
#End Region
    End Class

    ''' <summary>
    ''' サーバーダウンリミット設定情報
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("ServerDownLimitSettingInfo")> _
    Public Class CServerDownLimitSettingInfo

#Region " 定数定義 "

#End Region


#Region "ENUM"

#End Region

#Region "定数定義 "
        Public Const ServerReconnect_NonInterval As String = "NonInterval"
        Public Const ServerReconnect_Interval As String = "Interval"
#End Region

        ''' <summary>
        ''' プリントリミット
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintLimit() As String
            Get
                Return Me.myPrintLimit
            End Get
            Set(ByVal Value As String)
                Me.myPrintLimit = Value
            End Set
        End Property

        ''' <summary>
        ''' カラープリントリミット
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintLimitColor() As String
            Get
                Return Me.myPrintLimitColor
            End Get
            Set(ByVal Value As String)
                Me.myPrintLimitColor = Value
            End Set
        End Property

        ''' <summary>
        ''' モノクロプリントリミット
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintLimitMonochrome() As String
            Get
                Return Me.myPrintLimitMonochrome
            End Get
            Set(ByVal Value As String)
                Me.myPrintLimitMonochrome = Value
            End Set
        End Property

        ''' <summary>
        ''' ボックスリミット
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxLimit() As String
            Get
                Return Me.myBoxLimit
            End Get
            Set(ByVal Value As String)
                Me.myBoxLimit = Value
            End Set
        End Property

        ''' <summary>
        ''' コレクションリミット
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CollectionLimit() As String
            Get
                Return Me.myCollectionLimit
            End Get
            Set(ByVal Value As String)
                Me.myCollectionLimit = Value
            End Set
        End Property

        ''' <summary>
        ''' プリントリミット設定中？
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property isPrintLimit() As Boolean
            Get
                Return Me.myblnPrintLimit
            End Get
            Set(ByVal Value As Boolean)
                Me.myblnPrintLimit = Value
            End Set
        End Property

        ''' <summary>
        ''' カラープリントリミット設定中？
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property isPrintLimitColor() As Boolean
            Get
                Return Me.myblnPrintLimitColor
            End Get
            Set(ByVal Value As Boolean)
                Me.myblnPrintLimitColor = Value
            End Set
        End Property

        ''' <summary>
        ''' モノクロプリントリミット設定中？
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property isPrintLimitMonochrome() As Boolean
            Get
                Return Me.myblnPrintLimitMonochrome
            End Get
            Set(ByVal Value As Boolean)
                Me.myblnPrintLimitMonochrome = Value
            End Set
        End Property

        ''' <summary>
        ''' ボックスリミット設定中？
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property isBoxLimit() As Boolean
            Get
                Return Me.myblnBoxLimit
            End Get
            Set(ByVal Value As Boolean)
                Me.myblnBoxLimit = Value
            End Set
        End Property

        ''' <summary>
        ''' コレクションリミット設定中？
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property isCollectionLimit() As Boolean
            Get
                Return Me.myblnCollectionLimit
            End Get
            Set(ByVal Value As Boolean)
                Me.myblnCollectionLimit = Value
            End Set
        End Property

#Region "MEMBER VARIABLES"

        ''' <summary>
        ''' Each limit is kept as text defaulting to "0" and is paired with a Boolean flag below.
        ''' The strings are what XML serialization writes, while the flags carry XmlIgnore and start
        ''' False.
        ''' </summary>
        Private myPrintLimit As String = "0"
        Private myPrintLimitColor As String = "0"
        Private myPrintLimitMonochrome As String = "0"
        Private myBoxLimit As String = "0"
        Private myCollectionLimit As String = "0"
        ''' <summary>
        ''' The flags are independent fields, not derived from the limit strings: setting PrintLimit
        ''' to "5" leaves isPrintLimit False until it is set separately.
        ''' </summary>
        Private myblnPrintLimit As Boolean
        Private myblnPrintLimitColor As Boolean
        Private myblnPrintLimitMonochrome As Boolean
        Private myblnBoxLimit As Boolean
        Private myblnCollectionLimit As Boolean

#End Region


        '-------------------------------------------------------------------------------
        ' 機能 : コンストラクタ
        '
        ' 返値 : なし
        '
        ' 機能説明 : CServerDownLimitSettingInfo情報とする情報
        '
        ' 備考 :
        '-------------------------------------------------------------------------------
        Public Sub New()

        End Sub


        '-------------------------------------------------------------------------------
        ' 機能 : CServerDownLimitSettingInfoクラスの内容をコピー
        '
        ' 返値 : コピーしたCServerDownLimitSettingInfo 情報
        '
        ' 機能説明 : CServerDownLimitSettingInfoクラスのメンバ変数の内容をコピーし、
        '           戻り値として返す
        '
        ' 備考 :
        '-------------------------------------------------------------------------------
        Public Overloads Function Copy() As CServerDownLimitSettingInfo

            ' Copy and Equals cover only the five limit strings. The five flags are neither
            ' carried over nor compared, so a copy starts with every flag False.
            Dim CSLpIPaddressFilteringInfo As New CServerDownLimitSettingInfo
            With CSLpIPaddressFilteringInfo
                .PrintLimit = Me.PrintLimit
                .PrintLimitColor = Me.PrintLimitColor
                .PrintLimitMonochrome = Me.PrintLimitMonochrome
                .BoxLimit = Me.BoxLimit
                .CollectionLimit = Me.CollectionLimit
            End With
            Return CSLpIPaddressFilteringInfo

        End Function

        '-------------------------------------------------------------------------------
        ' 機能 : CServerDownLimitSettingInfo情報比較
        '
        ' 返値 : 同一(true),違いあり(false)
        '
        ' 機能説明 : 設定された比較対象とメンバ変数の内容を比較します。
        '
        ' 備考 :
        '-------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CServerDownLimitSettingInfo) As Boolean
            ' The limit texts are compared ordinally and case-sensitively, so "05" and "5" differ;
            ' objInfo must be non-Nothing.
            With objInfo
                If Me.PrintLimit.Equals(.PrintLimit) = False Then Return False
                If Me.PrintLimitColor.Equals(.PrintLimitColor) = False Then Return False
                If Me.PrintLimitMonochrome.Equals(.PrintLimitMonochrome) = False Then Return False
                If Me.BoxLimit.Equals(.BoxLimit) = False Then Return False
                If Me.CollectionLimit.Equals(.CollectionLimit) = False Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' サーバーグループ情報
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("ServerGroupInfo")> _
    Public Class CServerGroupInfo

        ''' <summary>
        ''' Stored text for ServerGroupConnectSetting; GetServerGroupConnectSettingType maps exactly
        ''' these two strings to the enum.
        ''' </summary>
        Public Const ServerGroupConnectSetting_RoundRobinEnable As String = "RoundRobinEnable"
        Public Const ServerGroupConnectSetting_RoundRobinDisable As String = "RoundRobinDisable"

        ''' <summary>
        ''' Resets every field to its declared default except Index and EditFlag, which keep their
        ''' values. The reconnect setting is replaced with a new instance rather than edited.
        ''' </summary>
        Public Sub SetDefault()
            myEntry = "False"
            myServerGroupName = ""
            myServerSelect1 = ""
            myServerSelect2 = "0"
            myServerGroupConnectSetting = ServerGroupConnectSetting_RoundRobinEnable
            myServerReconnectSetting = New CServerReconnectSetting()
        End Sub

#Region "EnumMode"

        ''-------------------------------------------------------------------------------
        '' 機能 : 文字列 -> ENUM
        ''
        '' 返値 : ENUM
        ''
        '' 機能説明 : 文字列に応じたENUMの値を返す
        ''
        '' 備考 : 一致しない場合は未設定値を返す
        ''-------------------------------------------------------------------------------

        Public Function GetServerGroupConnectSettingType() As CEnumDefine.ServerGroupConnectSettingType
            ' Exact, case-sensitive match. Any other text, including an empty string or Nothing,
            ' falls out of the Select, and the function returns the default value of the enum
            ' type.
            Select Case myServerGroupConnectSetting
                Case CServerGroupInfo.ServerGroupConnectSetting_RoundRobinEnable
                    Return CEnumDefine.ServerGroupConnectSettingType.RoundRobinEnable
                Case CServerGroupInfo.ServerGroupConnectSetting_RoundRobinDisable
                    Return CEnumDefine.ServerGroupConnectSettingType.RoundRobinDisable
            End Select
        End Function

#End Region

        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property

        Public Property Entry() As String
            Get
                Return Me.myEntry
            End Get
            Set(ByVal Value As String)
                Me.myEntry = Value
            End Set
        End Property

        Public Property ServerGroupName() As String
            Get
                Return Me.myServerGroupName
            End Get
            Set(ByVal Value As String)
                Me.myServerGroupName = Value
            End Set
        End Property

        Public Property ServerSelect1() As String
            Get
                Return Me.myServerSelect1
            End Get
            Set(ByVal Value As String)
                Me.myServerSelect1 = Value
            End Set
        End Property

        Public Property ServerSelect2() As String
            Get
                Return Me.myServerSelect2
            End Get
            Set(ByVal Value As String)
                Me.myServerSelect2 = Value
            End Set
        End Property

        Public Property ServerGroupConnectSetting() As String
            Get
                Return Me.myServerGroupConnectSetting
            End Get
            Set(ByVal Value As String)
                Me.myServerGroupConnectSetting = Value
            End Set
        End Property

        Public Property ServerReconnectSetting() As CServerReconnectSetting
            Get
                Return Me.myServerReconnectSetting
            End Get
            Set(ByVal Value As CServerReconnectSetting)
                Me.myServerReconnectSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts as NotRegistered; IsEntry, IsEdited, IsError, IsDeleted and IsExist are all
        ''' derived from this one value.
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                Me.myEditFlag = Value
            End Set
        End Property

#Region "MEMBER VARIABLES"

        ''' <summary>
        ''' Unlike the other strings, myIndex has no initializer and stays Nothing until set;
        ''' IsDefault treats a Nothing or non-numeric index as not matching.
        ''' </summary>
        Private myIndex As String

        ''' <summary>
        ''' Holds the text of a Boolean. IsEntryInfo converts it with CBool, and its setter writes
        ''' CStr(True) or CStr(False), that is "True" or "False".
        ''' </summary>
        Private myEntry As String = "False"

        Private myServerGroupName As String = ""

        Private myServerSelect1 As String = ""

        Private myServerSelect2 As String = "0"

        Private myServerGroupConnectSetting As String = ServerGroupConnectSetting_RoundRobinEnable

        Private myServerReconnectSetting As New CServerReconnectSetting()

        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered

#End Region


        '-------------------------------------------------------------------------------
        ' 機能 : コンストラクタ
        '
        ' 返値 : なし
        '
        ' 機能説明 : CServerGroupInfo情報とする情報
        '
        ' 備考 :
        '-------------------------------------------------------------------------------
        Public Sub New()

        End Sub


        '-------------------------------------------------------------------------------
        ' 機能 : CServerGroupInfoクラスの内容をコピー
        '
        ' 返値 : コピーしたCServerGroupInfo 情報
        '
        ' 機能説明 : CServerGroupInfoクラスのメンバ変数の内容をコピーし、
        '           戻り値として返す
        '
        ' 備考 :
        '-------------------------------------------------------------------------------
        Public Overloads Function Copy() As CServerGroupInfo

            ' EditFlag is copied along with the data, so the copy reports the same edit state.
            Dim CpServerGroupInfo As New CServerGroupInfo
            With CpServerGroupInfo
                .Index = Me.Index
                .Entry = Me.Entry
                .ServerGroupName = Me.ServerGroupName
                .ServerSelect1 = Me.ServerSelect1
                .ServerSelect2 = Me.ServerSelect2
                .ServerGroupConnectSetting = Me.ServerGroupConnectSetting
                ' Takes the result of the reconnect setting's own Copy instead of sharing this
                ' instance's reference.
                .ServerReconnectSetting = Me.ServerReconnectSetting.Copy
                .EditFlag = Me.EditFlag
            End With
            Return CpServerGroupInfo

        End Function

        '-------------------------------------------------------------------------------
        ' 機能 : CServerGroupInfo情報比較
        '
        ' 返値 : 同一(true),違いあり(false)
        '
        ' 機能説明 : 設定された比較対象とメンバ変数の内容を比較します。
        '
        ' 備考 :
        '-------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CServerGroupInfo) As Boolean
            ' Fields are compared in declaration order, and EditFlag is not compared, so entries
            ' that differ only in edit state are equal. This instance's Index must be non-Nothing
            ' because Index.Equals is called on it.
            With objInfo
                If Me.Index.Equals(.Index) = False Then Return False
                ' Entry is compared case-insensitively, so "True" and "TRUE" match, consistent
                ' with CBool accepting either.
                If Me.Entry.ToUpper.Equals(.Entry.ToUpper) = False Then Return False
                If Me.ServerGroupName.Equals(.ServerGroupName) = False Then Return False
                If Me.ServerSelect1.Equals(.ServerSelect1) = False Then Return False
                If Me.ServerSelect2.Equals(.ServerSelect2) = False Then Return False
                If Me.ServerGroupConnectSetting.Equals(.ServerGroupConnectSetting) = False Then Return False
                If Me.ServerReconnectSetting.Equals(.ServerReconnectSetting) = False Then Return False
            End With
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsEntryInfo() As Boolean
            Get
                ' CBool parses text such as "True" or "false", or a number, where "0" is False and
                ' any other number True. An empty or other non-Boolean string throws
                ' InvalidCastException.
                Return CBool(Me.myEntry)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEntry = CStr(Value)
            End Set
        End Property

#Region "メソッド"

        ''' <summary>
        ''' Registered entries and pending additions or changes count as present; NotRegistered and
        ''' Deleted do not. Any other flag, such as OnError, falls out of the Select and yields
        ''' False, the Boolean default.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                     CEnumDefine.EEditFlag.Appended, _
                     CEnumDefine.EEditFlag.Registered
                    Return True

                Case CEnumDefine.EEditFlag.NotRegistered, _
                     CEnumDefine.EEditFlag.Deleted
                    Return False

            End Select
        End Function

        ''' <summary>
        ''' True for pending changes, including deletion; Registered and NotRegistered are settled
        ''' states and give False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                    CEnumDefine.EEditFlag.Appended, _
                    CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Both error flags, including the duplicate error, count as errors.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, _
                     CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False

            End Select
        End Function

        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True

                Case Else
                    Return False

            End Select
        End Function

        ''' <summary>
        ''' An entry exists if it is present or in error. OnError gives False Or True, hence True;
        ''' Deleted gives False Or False. Or evaluates both calls, which is harmless because neither
        ''' changes state.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return (IsEntry() Or IsError())
        End Function


        ''' <summary>
        ''' Compares as integers rather than text, so an Index of "03" matches a default number of
        ''' "3". A Nothing or non-numeric value on either side returns False instead of throwing.
        ''' </summary>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            If Not IsNumeric(Me.myIndex) Then Return False
            If Not IsNumeric(strDefaultNo) Then Return False

            ' A numeric string outside the Integer range passes IsNumeric but makes this
            ' conversion throw OverflowException.
            If CType(Me.myIndex, Integer) = CType(strDefaultNo, Integer) Then
                Return True
            Else
                Return False
            End If
        End Function

#End Region

    End Class

    ''' <summary>
    ''' グループ情報数
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("ServerGroupInfoList")> _
    Public Class CServerGroupInfoList
        Inherits CollectionBase
        ''' <summary>
        ''' Same typed-wrapper pattern as CSelectionList. IndexOf, Contains and Remove likewise
        ''' match by instance rather than by content, since CServerGroupInfo does not override
        ''' Object.Equals.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CServerGroupInfo
            Get
                Return CType(List(index), CServerGroupInfo)
            End Get
            Set(ByVal Value As CServerGroupInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CServerGroupInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CServerGroupInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CServerGroupInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CServerGroupInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CServerGroupInfo) As Boolean
            Return (List.Contains(value))
        End Function

#Region "メソッド"

        ''' <summary>
        ''' Produces element copies in the same order, each carrying over its EditFlag, so the
        ''' copy's IsEdited and IsError results match this list's.
        ''' </summary>
        Public Overloads Function Copy() As CServerGroupInfoList
            Dim objNew As New CServerGroupInfoList
            Dim i As Integer = 0

            For i = 0 To Me.Count - 1
                objNew.Add(Me.Item(i).Copy)
            Next

            Return objNew
        End Function

        ''' <summary>
        ''' Same rules as CSelectionList.Equals: a Nothing list or a different count is unequal,
        ''' then elements are compared position by position, and the element comparison ignores
        ''' EditFlag.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CServerGroupInfoList) As Boolean
            Dim i As Integer

            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next

            Return True
        End Function

        ''' <summary>
        ''' Returns True as soon as any entry holds an error flag; an empty list returns False.
        ''' </summary>
        Public Function IsError() As Boolean
            Dim i As Integer

            For i = 0 To Me.Count - 1
                If Me.Item(i).IsError = True Then Return True
            Next

            Return False
        End Function

        ''' <summary>
        ''' Returns True if any entry is Modified, Appended or Deleted; an empty list returns False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Dim i As Integer

            For i = 0 To Me.Count - 1
                If Me.Item(i).IsEdited = True Then Return True
            Next

            Return False
        End Function


#End Region
    End Class

End Namespace
