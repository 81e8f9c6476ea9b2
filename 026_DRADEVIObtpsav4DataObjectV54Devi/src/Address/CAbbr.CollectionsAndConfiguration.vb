' Holds address-book data: a default-job holder, typed lists of individual and group address
' entries, and two small string-valued configuration holders. Every type offers Copy, which builds
' a new instance and fills it through child Copy calls or plain string assignment, and an Equals
' overload that compares fields in a fixed order and returns False at the first mismatch. The two
' list types build on CollectionBase and summarise their entries. They count entries whose edit
' flag is Registered and report whether any entry is in error or edited. The individual-entry list
' also serves the copy-paste interface, with Clone and DataCount delegating to Copy and Count.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.Parameter

Namespace Address

#Region "CDefulatAddressSetting"

    ''' <summary>
    ''' デフォルト設定データクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV54.Device.Address")> _
    Public Class CDefulatAddressSetting

        ''// member /////////////////////////////////////////////////////
        Private myDefaultScanJob As CProgramKey
        ''' <summary>
        ''' Like the other two job fields, this is set to a fresh instance by the constructor, so
        ''' Copy and Equals can call into it directly. The property setters, though, accept Nothing.
        ''' </summary>
        Private myDefaultFaxJob As CProgramKey
        Private myDefaultSendJob As CSendJobInf
        ''// member /////////////////////////////////////////////////////

#Region "property"
        ''' <summary>スキャン送信ジョブ番号（書出対象）</summary>
        Public Property DefaultScanJob() As CProgramKey
            Get
                Return myDefaultScanJob
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultScanJob = Value
            End Set
        End Property

        ''' <summary>FAX送信ジョブ番号（書出対象）</summary>
        Public Property DefaultFaxJob() As CProgramKey
            Get
                Return myDefaultFaxJob
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultFaxJob = Value
            End Set
        End Property

        ''' <summary>簡易シナリオ設定</summary>
        Public Property DefaultSendJob() As CSendJobInf
            Get
                Return myDefaultSendJob
            End Get
            Set(ByVal Value As CSendJobInf)
                myDefaultSendJob = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myDefaultScanJob = New CProgramKey
            myDefaultFaxJob = New CProgramKey
            myDefaultSendJob = New CSendJobInf
        End Sub

        ''' <summary>
        ''' デフォルト設定データのコピーを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDefulatAddressSetting
            Dim tmp As New CDefulatAddressSetting
            With tmp
                ' Each child goes through its own Copy and replaces the fresh instance the
                ' constructor made, so the result holds no child object of the original.
                .DefaultScanJob = Me.DefaultScanJob.Copy
                .DefaultFaxJob = Me.DefaultFaxJob.Copy
                .DefaultSendJob = Me.DefaultSendJob.Copy
            End With
            Return tmp
        End Function

        ''' <summary>
        ''' デフォルト設定データの同値判定
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
            ' objInfo must not be Nothing, because its members are read directly. The scan job is
            ' checked first, then the fax job, then the send job, and the first difference returns
            ' False.
            With objInfo
                If Not Me.DefaultScanJob.Equals(.DefaultScanJob) Then Return False
                If Not Me.DefaultFaxJob.Equals(.DefaultFaxJob) Then Return False
                If Not Me.DefaultSendJob.Equals(.DefaultSendJob) Then Return False
            End With
            Return True
        End Function
    End Class

#End Region

#Region "CAbbrCollection"

    ''' <summary>
    ''' 単票オブジェクトの複数管理クラス
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable(), XmlType(Namespace:="DataObjectV54.Device.Address")> _
    Public Class CAbbrCollection : Inherits System.Collections.CollectionBase
        Implements v2.DataObject.ICopyPastable

        ''' Public Constants
        Public Const COUNT_MAX As Integer = 2000

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
        End Sub

        ''' <summary>
        ''' Reads cast the stored object back to CAbbr. An index outside 0 to Count - 1 makes
        ''' CollectionBase throw ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CAbbr
            Get
                Return CType(List(index), CAbbr)
            End Get
            Set(ByVal Value As CAbbr)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクトの追加
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CAbbr) As Integer
            ' Returns the zero-based position the entry was stored at, which is the old Count.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' 指定オブジェクトのインデックスを返す
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CAbbr) As Integer
            ' Returns -1 when no stored entry matches.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' オブジェクトの挿入
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' オブジェクトの削除
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CAbbr)
            ' CollectionBase throws ArgumentException when the value is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定オブジェクトが含まれているか
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CAbbr) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' オブジェクトのコピーを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAbbrCollection
            ' Elements are copied one by one in their current order, so indices in the copy match
            ' the original.
            Dim tmp As New CAbbrCollection
            For I As Integer = 0 To Me.Count - 1 Step 1
                tmp.Add(Me.Item(I).Copy)
            Next
            Return tmp
        End Function

        ''' <summary>
        ''' オブジェクトの同値判定
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAbbrCollection) As Boolean
            ' A Nothing argument counts as unequal instead of throwing.
            If objInfo Is Nothing Then Return False
            If Not objInfo.Count = Me.Count Then Return False
            For I As Integer = 0 To Me.Count - 1
                ' The comparison is position by position, so it depends on order: [A, B] against
                ' [B, A] returns False even though both hold the same entries.
                If Not objInfo.Item(I).Equals(Me.Item(I)) Then Return False
            Next

            Return True
        End Function

        ''' <summary>
        ''' オブジェクト内の情報として存在している件数を返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount() As Integer
            ' Only Registered entries count. For flags Registered, Modified, Registered, Deleted
            ' the result is 2, while Count is 4.
            Dim Number As Integer = 0
            For I As Integer = 0 To Me.Count - 1 Step 1
                If Me.Item(I).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                    Number += 1
                End If
            Next
            Return (Number)
        End Function

        ''' <summary>
        ''' オブジェクト内の指定の送信モードで存在している件数を返す
        ''' </summary>
        ''' <returns></returns>
        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
            ' A Nothing or empty mode returns 0 without looking at any entry.
            If CountSendMode Is Nothing OrElse CountSendMode.Equals("") Then Return 0
            Dim Number As Integer = 0
            For I As Integer = 0 To Me.Count - 1 Step 1
                If Me.Item(I).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                    ' String.Equals is ordinal and case-sensitive, so a mode of "Fax" does not
                    ' match a stored "fax". Each Registered entry must have its SendConfiguration
                    ' and AddressInfo set.
                    If (CountSendMode.Equals(Me.Item(I).SendConfiguration.AddressInfo.SendMode)) Then
                        Number += 1
                    End If
                End If
            Next
            Return Number
        End Function

        ''' <summary>
        ''' オブジェクトのエラーチェック
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Stops at the first entry in error. An empty list returns False.
            For I As Integer = 0 To Me.Count - 1 Step 1
                If Me.Item(I).IsError Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' 編集状態の判定
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            For I As Integer = 0 To Me.Count - 1 Step 1
                If Me.Item(I).IsEdited Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' 指定の番号が含まれているか
        ''' </summary>
        ''' <value>String(key)</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                ' key must not be Nothing, since Equals is called on it. With duplicate numbers
                ' the lowest index wins, and Nothing is returned when no entry matches.
                For I As Integer = 0 To Me.Count - 1 Step 1
                    If key.Equals(Me.Item(I).AbbrNo) Then Return Me.Item(I)
                Next
                Return Nothing
            End Get
        End Property

#Region "ICloneable"

        ''' <summary>
        ''' Returns a fixed tag naming this data-object version for the copy-paste interface.
        ''' </summary>
        Public Function VersionKey() As String Implements v2.DataObject.ICopyPastable.VersionKey
            Return "DataObjectV54"
        End Function

        ''' <summary>
        ''' Returns the same deep copy as Copy, typed as Object.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Copy()
        End Function

#End Region

#Region "ISerializable"

        ''' <summary>
        ''' Only the runtime type goes into info, and none of the entries are added to it.
        ''' </summary>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            info.SetType(Me.GetType())
        End Sub

#End Region

        ''' <summary>
        ''' Counts every stored entry, whatever its edit flag, unlike GetEntryCount.
        ''' </summary>
        Public Function DataCount() As Integer Implements v2.DataObject.ICopyPastable.DataCount
            Return Me.Count
        End Function

        ''' <summary>署名証明書などの情報を保持している単票の個数を返します</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSmimeDataCount() As Integer

            Dim lngRet As Integer = 0

            'return count of abbr contains S/MIME certification data ( Auther and encryption certificate )
            For Each tmpAbbr As Device.Address.CAbbr In List
                ' Because of ElseIf, an entry with both certificate fields filled counts once. One
                ' entry holding 5 bytes in CertificationData and 3 bytes in CertData adds 1, not
                ' 2.
                If tmpAbbr.SendConfiguration.AddressInfo.CertificationData IsNot Nothing AndAlso tmpAbbr.SendConfiguration.AddressInfo.CertificationData.Length > 0 Then
                    lngRet += 1
                ElseIf tmpAbbr.SendConfiguration.AddressInfo.SmimeSetting.CertData IsNot Nothing AndAlso tmpAbbr.SendConfiguration.AddressInfo.SmimeSetting.CertData.Length > 0 Then
                    lngRet += 1
                End If
            Next

            Return lngRet

        End Function

    End Class

#End Region

#Region "CAbbr(Public Setting)"

    ''' <summary>
    ''' グループ単票オブジェクトの複数管理クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV54.Device.Address")> _
    Public Class CGroupAbbrCollection : Inherits System.Collections.CollectionBase

        ''' Public Constants
        Public Const COUNT_MAX As Integer = 2000

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
        End Sub

        ''' <summary>
        ''' Same casting and range rules as the individual-entry indexer.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CGroupAbbr
            Get
                Return CType(List(index), CGroupAbbr)
            End Get
            Set(ByVal Value As CGroupAbbr)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクトの追加
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CGroupAbbr) As Integer
            ' Returns the index the group was stored at.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' 指定オブジェクトのインデックスを返す
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' オブジェクトの挿入
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' オブジェクトの削除
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CGroupAbbr)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定オブジェクトが含まれているか
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CGroupAbbr) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' オブジェクトのコピーを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CGroupAbbrCollection
            ' Each group is copied through CGroupAbbr.Copy, in order.
            Dim tmp As New CGroupAbbrCollection
            For I As Integer = 0 To Me.Count - 1 Step 1
                tmp.Add(Me.Item(I).Copy)
            Next
            Return tmp
        End Function

        ''' <summary>
        ''' オブジェクトの同値判定
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If Not objInfo.Count = Me.Count Then Return False
            For I As Integer = 0 To Me.Count - 1
                ' The comparison is by position, and it uses CGroupAbbr.Equals, which does not
                ' compare EditFlag.
                If Not objInfo.Item(I).Equals(Me.Item(I)) Then Return False
            Next

            Return True
        End Function

        ''' <summary>
        ''' オブジェクト内の情報として存在している件数を返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount() As Integer
            ' Counts Registered groups only, as GetEntryCount does in the individual-entry list.
            Dim Number As Integer = 0
            For I As Integer = 0 To Me.Count - 1 Step 1
                If Me.Item(I).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                    Number += 1
                End If
            Next
            Return (Number)
        End Function

        ''' <summary>
        ''' オブジェクトのエラーチェック
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            For I As Integer = 0 To Me.Count - 1 Step 1
                ' Returns True at the first group in error and False for an empty list.
                If Me.Item(I).IsError Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' 編集状態の判定
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            For I As Integer = 0 To Me.Count - 1 Step 1
                If Me.Item(I).IsEdited Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' 指定のグループ番号が含まれているか
        ''' </summary>
        ''' <param name="target">対象単票オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean
            ' Matching is by GroupAbbrNo, not by reference, so a different instance carrying
            ' number "12" is found when any stored group has number "12". A Nothing target or an
            ' empty number returns False without scanning.
            If target Is Nothing Then Return False
            If target.GroupAbbrNo Is Nothing OrElse target.GroupAbbrNo.Equals("") Then Return False
            For I As Integer = 0 To Me.Count - 1 Step 1
                If target.GroupAbbrNo.Equals(Me.Item(I).GroupAbbrNo) Then
                    Return True
                End If
            Next
            Return False
        End Function

    End Class

#End Region

#Region "CAddressConfiguration"

    ''' <summary>
    ''' Holds three string settings. The constructor sets each to "", so Equals can call
    ''' String.Equals on them.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.Address")> _
    Public Class CAddressConfiguration

#Region "Private メンバー変数"

        Private mySupport As String
        Private myMaxValue As String
        Private myUserEdit As String

#End Region

#Region "Public プロパティ"

        Public Property Support() As String
            Get
                Return Me.mySupport
            End Get
            Set(ByVal Value As String)
                Me.mySupport = Value
            End Set
        End Property

        Public Property MaxValue() As String
            Get
                Return Me.myMaxValue
            End Get
            Set(ByVal Value As String)
                Me.myMaxValue = Value
            End Set
        End Property

        Public Property UserEdit() As String
            Get
                Return Me.myUserEdit
            End Get
            Set(ByVal Value As String)
                Me.myUserEdit = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
            Me.mySupport = ""
            Me.myMaxValue = ""
            Me.myUserEdit = ""
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAddressConfiguration
            Dim tmp As New CAddressConfiguration
            With tmp
                .Support = Me.Support
                .MaxValue = Me.MaxValue
                .UserEdit = Me.UserEdit
            End With
            Return tmp
        End Function

        ''' <summary>
        ''' オブジェクトの同値判定
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
            ' objInfo must not be Nothing, and Me's fields must not be Nothing either, since
            ' Equals is called on them. The comparison is ordinal and case-sensitive.
            With objInfo
                If Not Me.Support.Equals(.Support) Then Return False
                If Not Me.MaxValue.Equals(.MaxValue) Then Return False
                If Not Me.UserEdit.Equals(.UserEdit) Then Return False
            End With
            Return True
        End Function

    End Class

#End Region

#Region "CCopyConfiguration"

    ''' <summary>
    ''' Holds two string settings, both set to "" by the constructor so that Equals and Copy work on
    ''' non-Nothing values.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.Address")> _
    Public Class CCopyConfiguration

#Region "Private メンバー変数"

        Private mySupport As String
        Private myMaxValue As String
#End Region

#Region "Public プロパティ"

        Public Property Support() As String
            Get
                Return Me.mySupport
            End Get
            Set(ByVal Value As String)
                Me.mySupport = Value
            End Set
        End Property

        Public Property MaxValue() As String
            Get
                Return Me.myMaxValue
            End Get
            Set(ByVal Value As String)
                Me.myMaxValue = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
            Me.mySupport = ""
            Me.myMaxValue = ""
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCopyConfiguration
            Dim tmp As New CCopyConfiguration
            With tmp
                .Support = Me.Support
                .MaxValue = Me.MaxValue
            End With
            Return tmp
        End Function

        ''' <summary>
        ''' オブジェクトの同値判定
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean
            ' As in CAddressConfiguration, objInfo and Me's fields must be non-Nothing, and the
            ' first differing field returns False.
            With objInfo
                If Not Me.Support.Equals(.Support) Then Return False
                If Not Me.MaxValue.Equals(.MaxValue) Then Return False
            End With
            Return True
        End Function

    End Class

#End Region

End Namespace
