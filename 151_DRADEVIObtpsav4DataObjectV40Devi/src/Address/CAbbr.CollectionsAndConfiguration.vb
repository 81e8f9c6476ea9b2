' Holds the address-book data model: a list of individual address entries (CAbbr), group entries
' (CGroupAbbr) with their own list, and small setting objects that record support, maximum and
' editability values. Every class copies deeply through Copy and compares field by field through
' an Equals overload; the two collections apply these to each element in index order. The
' collections answer status questions by scanning each element's EditFlag, which the element
' classes map to entry, edited and error states. CGroupAbbr can also flatten itself into one
' tab-separated package record whose column order matches the header built from a shared list of
' column names.
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace Address

    ''' <summary>
    ''' Abbr要素コレクションクラス
    ''' </summary>
    '''<remarks></remarks>
    <Serializable()> _
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV40.Device.Address")> _
    Public Class CAbbrCollection
        Inherits CollectionBase
        Implements ICopyPastable

        ''' <summary>
        ''' 規定件数 
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COUNT_MAX As Integer = 2000

#Region "IList相当のリストコード"
        ''' <summary>
        ''' 人要素取得
        ''' </summary>
        ''' <param name="index">人番号</param>
        ''' <value>人要素</value>
        ''' <returns>取得された要素</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CAbbr
            Get
                ' The stored object is cast back to CAbbr; an index outside 0 to Count-1 makes the
                ' underlying list throw rather than return Nothing.
                Return CType(Me.List(index), CAbbr)
            End Get
            Set(ByVal Value As CAbbr)
                ' Replaces an existing slot only, so index must already be below Count;
                ' CollectionBase rejects Nothing here as it does in Add and Insert.
                Me.List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' 項目を追加する
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CAbbr) As Integer
            ' Returns the zero-based slot of the new entry, which equals Count before the call;
            ' passing Nothing throws ArgumentNullException from CollectionBase's validation.
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' 項目の位置を取得する
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CAbbr) As Integer
            ' Returns -1 when the entry is absent; the match uses the element's Object.Equals, not
            ' the typed Equals overloads in this file.
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 項目を挿入する
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
            ' Later entries shift up by one; index may equal Count, which appends at the end.
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 項目を削除する
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CAbbr)
            ' CollectionBase removes only the first match and throws ArgumentException when the
            ' value is not in the list, so callers should check Contains first if the entry may be
            ' gone.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 項目を含んでいるか
        ''' </summary>
        ''' <param name="value">調査する人要素</param>
        ''' <returns>含んでいればTrue</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CAbbr) As Boolean
            ' Like IndexOf, this relies on the list's Object.Equals lookup, so it does not use the
            ' content comparison done by Equals below.
            Return Me.List.Contains(value)
        End Function
#End Region

        '引数のコレクションオブジェクトの内容をコピーする。
        ''' <summary>
        ''' 複製を作る
        ''' </summary>
        ''' <returns>複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAbbrCollection
            Dim newPer As New CAbbrCollection
            Dim cnt As Integer

            ' An empty source yields an empty new collection, because the loop runs zero times
            ' when Count is 0.
            For cnt = 0 To Me.Count - 1
                ' Each entry is duplicated through its own Copy, so editing an entry in the result
                ' does not change the source entry.
                newPer.Add(Me.Item(cnt).Copy())
            Next
            Return newPer
        End Function
        '引数のコレクションオブジェクトと同じ内容か調べます。
        ''' <summary>
        ''' 同一内容か調べる
        ''' </summary>
        ''' <param name="objInfo">比較元</param>
        ''' <returns>同一ならTrue</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAbbrCollection) As Boolean
            Dim cnt As Integer

            ' A missing collection never matches, even when this collection is empty.
            If objInfo Is Nothing Then
                Return False
            End If
            ' Checking the count first lets the loop index both lists without going out of range.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For cnt = 0 To Me.Count - 1
                ' Comparison is by position: [A, B] and [B, A] give False even though they hold
                ' the same entries.
                If objInfo(cnt).Equals(Me.Item(cnt)) = False Then
                    Return False
                End If
            Next
            Return True

        End Function

        ''' <summary>
        ''' メール登録件数の取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount() As Integer
            ' Counts only entries whose EditFlag is exactly Registered; for entries flagged
            ' Registered, Appended and Deleted the result is 1.
            Dim cc As Integer = 0

            For cnt As Integer = 0 To Me.Count - 1
                If Me.Item(cnt).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    cc += 1
                End If
            Next

            Return cc
        End Function
        ''' <summary>
        ''' メール登録件数の取得　SendModeごと
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
            ' Nothing or an empty mode returns 0 at once, before any entry is inspected.
            If CountSendMode Is Nothing OrElse "".Equals(CountSendMode) Then
                Return 0
            End If

            Dim cc As Integer = 0

            For cnt As Integer = 0 To Me.Count - 1
                ' An entry counts only if it is Registered and its SendMode string equals the
                ' argument exactly; with modes "A", "A", "B", all Registered, GetEntryCount("A")
                ' returns 2.
                If Me.Item(cnt).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered AndAlso CountSendMode.Equals(Me.Item(cnt).SendConfiguration.AddressInfo.SendMode) Then
                    cc += 1
                End If
            Next
            Return cc
        End Function


        ''' <summary>
        ''' 内容にエラーがあるか
        ''' </summary>
        ''' <returns>エラーがある場合True</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Stops at the first element reporting an error; an empty collection returns False.
            For cnt As Integer = 0 To Me.Count - 1
                If Me.Item(cnt).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' 内容に登録、変更、削除があるか
        ''' </summary>
        ''' <returns>登録、変更、削除がある場合True</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Stops at the first edited element; an empty collection returns False.
            For cnt As Integer = 0 To Me.Count - 1
                If Me.Item(cnt).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function


        ''' <summary>
        ''' AbbrNoをKeyとした検索
        ''' </summary>
        ''' <param name="key">AbbrNoの値</param>
        ''' <value>内容</value>
        ''' <returns>取得されたアドレス要素</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                ' Linear scan that returns the first entry whose AbbrNo equals key, so with
                ' duplicate numbers later entries are never returned; key must not be Nothing
                ' because Equals is called on it.
                For cnt As Integer = 0 To Me.Count - 1
                    If key.Equals(Me.Item(cnt).AbbrNo) Then
                        Return Me.Item(cnt)
                    End If
                Next
                ' No match gives Nothing rather than an exception, so callers must test the
                ' result.
                Return Nothing
            End Get
        End Property


        ''' <summary>
        ''' Abbrリスト バージョンキー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>

        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            ' The key is a fixed string, the same for every instance regardless of its content.
            Return "DataObjectV40"
        End Function

        ''' <summary>
        ''' 複製を作る
        ''' </summary>
        ''' <returns>複製</returns>
        ''' <remarks></remarks>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Clone delegates to Copy, so it yields the same deep copy typed as Object.
            Return Me.Copy()
        End Function

        ''' <summary>
        ''' Serializationのための関数
        ''' </summary>
        ''' <param name="info"></param>
        ''' <param name="context"></param>
        ''' <remarks></remarks>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData

            ' Only the target type is recorded in info; no member values are added to it here.
            info.SetType(GetType(CAbbrCollection))

        End Sub

        ''' <summary>
        ''' パッケージデータ項目数を返すメソッド
        ''' </summary>
        ''' <returns>項目数</returns>
        ''' <remarks></remarks>
        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            ' Counts every element, whatever its EditFlag, unlike GetEntryCount.
            Return Me.Count
        End Function

        ''' <summary>
        ''' 証明書がある件数を返す
        ''' </summary>
        ''' <returns>件数</returns>
        ''' <remarks></remarks>
        Public Function GetSmimeDataCount() As Integer
            Dim cnt As Integer = 0
            ' Every entry is counted irrespective of EditFlag, so deleted or unregistered entries
            ' holding certificate data are included.
            For Each obj As CAbbr In Me.List
                ' CertificationData is checked for Nothing before its Length is read; an entry
                ' counts only when the data is present and non-empty.
                If obj.SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
                    If obj.SendConfiguration.AddressInfo.CertificationData.Length > 0 Then
                        cnt += 1
                    End If
                End If
            Next
            Return cnt
        End Function
    End Class


    ''' <summary>
    ''' Abbr項目の設定可能情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV40.Device.Address")> _
    Public Class CAddressConfiguration
        ''' <summary>
        ''' Fields start as empty strings so a new instance can be compared by Equals without its
        ''' properties being set first.
        ''' </summary>
        Private mySupport As String = ""
        ''' <summary>
        ''' サポートの有無
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property [Support]() As String
            Get
                Return mySupport
            End Get
            Set(ByVal value As String)
                mySupport = value
            End Set
        End Property

        Private myMaxValue As String = ""
        ''' <summary>
        ''' 最大値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property [MaxValue]() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal value As String)
                myMaxValue = value
            End Set
        End Property

        Private myUserEdit As String = ""
        ''' <summary>
        ''' ユーザー編集可能か否か
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property [UserEdit]() As String
            Get
                Return myUserEdit
            End Get
            Set(ByVal value As String)
                myUserEdit = value
            End Set
        End Property

#Region "ICopyPastable"

        ''' <summary>
        ''' 内容を複製する
        ''' </summary>
        ''' <returns>複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAddressConfiguration

            ' The three values are strings, so assigning them gives the copy the same values
            ' without sharing anything that can be changed in place.
            Dim objResult As New CAddressConfiguration

            With objResult
                .Support = Me.Support
                .MaxValue = Me.MaxValue
                .UserEdit = Me.UserEdit
            End With
            Return objResult

        End Function

        ''' <summary>
        ''' 内容を比較する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean

            ' objInfo must not be Nothing, because each comparison reads its members through this
            ' With block.
            With objInfo

                ' Equals is called on this object's value, so a property of this object set to
                ' Nothing throws, while Nothing on objInfo's side only yields False.
                If Me.Support.Equals(.Support) = False Then
                    Return False
                End If

                If Me.MaxValue.Equals(.MaxValue) = False Then
                    Return False
                End If

                ' Returns False on the first differing field; all three must match for True.
                If Me.UserEdit.Equals(.UserEdit) = False Then
                    Return False
                End If
            End With
            Return True

        End Function

#End Region

    End Class

    ''' <summary>
    ''' Copy項目の設定可能情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV40.Device.Address")> _
    Public Class CCopyConfiguration

        ''' <summary>
        ''' Starts as an empty string for the same reason as in CAddressConfiguration: Equals can
        ''' run on a fresh instance.
        ''' </summary>
        Private mySupport As String = ""
        ''' <summary>
        ''' サポートの有無
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property [Support]() As String
            Get
                Return mySupport
            End Get
            Set(ByVal value As String)
                mySupport = value
            End Set
        End Property

        Private myMaxValue As String = ""

        ''' <summary>
        ''' 最大値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property [MaxValue]() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal value As String)
                myMaxValue = value
            End Set
        End Property

#Region "ICopyPastable"

        ''' <summary>
        ''' 内容を複製する
        ''' </summary>
        ''' <returns>複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCopyConfiguration

            ' Same copy pattern as CAddressConfiguration, but with only two values; there is no
            ' UserEdit here.
            Dim objResult As New CCopyConfiguration

            With objResult
                .Support = Me.Support
                .MaxValue = Me.MaxValue
            End With
            Return objResult

        End Function

        ''' <summary>
        ''' 内容を比較する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean

            ' objInfo must not be Nothing; both fields are read through it.
            With objInfo

                If Me.Support.Equals(.Support) = False Then
                    Return False
                End If

                If Me.MaxValue.Equals(.MaxValue) = False Then
                    Return False
                End If

            End With
            Return True

        End Function

#End Region

    End Class

    ''' <summary>
    ''' HOMEでの電話帳用デフォルトジョブキー
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV40.Device.Address")> _
    Public Class CDefulatAddressSetting

        ''' <summary>
        ''' Each job field is created with a new object, so a fresh instance can be copied and
        ''' compared without any setup.
        ''' </summary>
        Private myDefaultScanJob As New CProgramKey
        ''' <summary>
        '''  デフォルトSCANジョブ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DefaultScanJob() As CProgramKey
            Get
                Return myDefaultScanJob
            End Get
            Set(ByVal value As CProgramKey)
                myDefaultScanJob = value
            End Set
        End Property

        Private myDefaultFaxJob As New CProgramKey
        ''' <summary>
        '''  デフォルトFaxジョブ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DefaultFaxJob() As CProgramKey
            Get
                Return myDefaultFaxJob
            End Get
            Set(ByVal value As CProgramKey)
                myDefaultFaxJob = value
            End Set
        End Property

        Private myDefaultSendJob As New Parameter.CSendJobInf
        ''' <summary>
        '''  デフォルトSENDジョブ情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DefaultSendJob() As Parameter.CSendJobInf
            Get
                Return myDefaultSendJob
            End Get
            Set(ByVal value As Parameter.CSendJobInf)
                myDefaultSendJob = value
            End Set
        End Property

#Region "ICopyPastable"

        ''' <summary>
        ''' 内容を複製する
        ''' </summary>
        ''' <returns>複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDefulatAddressSetting

            Dim objResult As New CDefulatAddressSetting

            With objResult
                ' Each member is copied through its own Copy, so the result shares no job objects
                ' with the source; a member set to Nothing would throw here.
                .DefaultScanJob = Me.DefaultScanJob.Copy()
                .DefaultFaxJob = Me.DefaultFaxJob.Copy()
                .DefaultSendJob = Me.DefaultSendJob.Copy()
            End With
            Return objResult

        End Function

        ''' <summary>
        ''' 内容を比較する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean

            ' objInfo must not be Nothing; each member's own Equals decides equality, in scan,
            ' fax, send order.
            With objInfo
                If Me.DefaultScanJob.Equals(.DefaultScanJob) = False Then
                    Return False
                End If
                If Me.DefaultFaxJob.Equals(.DefaultFaxJob) = False Then
                    Return False
                End If
                If Me.DefaultSendJob.Equals(.DefaultSendJob) = False Then
                    Return False
                End If
            End With
            Return True

        End Function
#End Region

    End Class

    ''' <summary>
    ''' グループアドレス要素クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("GroupAbbr")> _
    Public Class CGroupAbbr

        ''' <summary>
        ''' Group number kept as a string; DispGroupAbbrNo pads it for display and ContainsKey uses
        ''' it as the duplicate key.
        ''' </summary>
        Private myGroupAbbrNo As String = "" '必須項目 ユーザー設定可能
        ''' <summary>
        ''' AbbrNOを取得・設定する。
        ''' </summary>
        ''' <value>AbbrNO</value>
        ''' <returns>AbbrNO</returns>
        ''' <remarks></remarks>
        Public Property GroupAbbrNo() As String
            Get
                Return myGroupAbbrNo
            End Get
            Set(ByVal Value As String)
                myGroupAbbrNo = Value
            End Set
        End Property

        Private myName As String = "" '必須項目
        ''' <summary>
        ''' 名前を取得・設定する。
        ''' </summary>
        ''' <value>名前</value>
        ''' <returns>名前</returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        Private mySendGroup As String = "" '必須項目
        ''' <summary>
        ''' 送信グループ パネルにはない
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SendGroup() As String
            Get
                Return mySendGroup
            End Get
            Set(ByVal Value As String)
                mySendGroup = Value
            End Set
        End Property

        ''' <summary>
        ''' Holds member AbbrNo values; GetPackageDataRecord writes them joined by colons, and
        ''' SetDefault replaces this object instead of clearing it.
        ''' </summary>
        Private myAbbrNoList As New Parameter.CAbbrNoList
        ''' <summary>
        ''' Abbr番号リスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlArrayItem("AbbrNo")> _
        Public Property AbbrNoList() As Parameter.CAbbrNoList
            Get
                Return myAbbrNoList
            End Get
            Set(ByVal Value As Parameter.CAbbrNoList)
                myAbbrNoList = Value
            End Set
        End Property

        ''' <summary>
        ''' Drives IsEntry, IsEdited, IsError and IsExist; a new group starts as NotRegistered,
        ''' which none of the first three report as true.
        ''' </summary>
        Private myEditFlag As Device.Common.CEnumDefine.EEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>
        ''' GroupAbbr要素のステータスを取得・設定する。
        ''' </summary>
        ''' <value>編集ステータス</value>
        ''' <returns>編集ステータス</returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As Device.Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As Device.Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        Public Const Model_Monochrome As String = "Monochrome"
        Public Const Model_Color As String = "Color"
        ''' <summary>
        ''' Only the two constants above are mapped by WhatIsMyTargetModel.
        ''' </summary>
        Private myModel As String = Model_Monochrome 'Should be grasped at READ or Import 
        ''' <summary>
        ''' Model of the address entry (ignore M9)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Model() As String
            Get
                Return myModel
            End Get
            Set(ByVal Value As String)
                myModel = Value
            End Set
        End Property

        ''' <summary>
        ''' Created with the object so Copy, Equals and the package record can read it without a
        ''' Nothing check; SetDefault resets this same instance in place.
        ''' </summary>
        Private myReferLicence As New Parameter.CReferLicence
        ''' <summary>
        '''   Refer Authority [Optional] Except GA04
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReferLicence() As Parameter.CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As Parameter.CReferLicence)
                myReferLicence = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts as an empty string, but SetDefault sets it to "Public", so a freshly constructed
        ''' group and one reset by SetDefault differ in Equals.
        ''' </summary>
        Private myAddressKind As String = ""
        ''' <summary>
        ''' 登録アドレスの種別を示す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal Value As String)
                myAddressKind = Value
            End Set
        End Property

        Public Const IMAGE_NOTSET As String = "NotSet"
        Public Const IMAGE_ICON As String = "Icon"
        ''' <summary>
        ''' Default image is the icon type, paired with IconID "1"; SetDefault restores the same
        ''' pair.
        ''' </summary>
        Private myImageType As String = IMAGE_ICON
        ''' <summary>
        '''   Type of Image
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ImageType() As String
            Get
                Return myImageType
            End Get
            Set(ByVal Value As String)
                myImageType = Value
            End Set
        End Property

        Private myIconID As String = "1"
        ''' <summary>
        '''   Icon ID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IconID() As String
            Get
                Return myIconID
            End Get
            Set(ByVal Value As String)
                myIconID = Value
            End Set
        End Property


        Public Sub New()
        End Sub

#Region "ICopyPastable"
        ' 内容を複製する
        ''' <summary>
        ''' 内容を複製する
        ''' </summary>
        ''' <returns>複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CGroupAbbr

            ' String fields are assigned directly; the two list-like members are copied separately
            ' below.
            Dim objResult As New CGroupAbbr

            With objResult
                .GroupAbbrNo = Me.GroupAbbrNo
                .Name = Me.Name
                .EditFlag = Me.EditFlag
                .SendGroup = Me.SendGroup
                ' The member list is duplicated, so adding numbers to the copy's list leaves the
                ' source group unchanged.
                .AbbrNoList = Me.AbbrNoList.Copy()

                .Model = Me.Model
                ' ReferLicence is duplicated too, because SetDefault resets it in place and a
                ' shared instance would reset both groups.
                .ReferLicence = Me.ReferLicence.Copy()

                .AddressKind = Me.AddressKind
                .ImageType = Me.ImageType
                .IconID = Me.IconID
            End With
            Return objResult

        End Function

        ' 内容を比較する
        ''' <summary>
        ''' 内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較元</param>
        ''' <returns>同一の場合True</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbr) As Boolean

            ' objInfo must not be Nothing. EditFlag is copied by Copy but never compared here, so
            ' two groups that differ only in edit status count as equal.
            With objInfo
                If Me.GroupAbbrNo.Equals(.GroupAbbrNo) = False Then
                    Return False
                End If
                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If
                If Me.SendGroup.Equals(.SendGroup) = False Then
                    Return False
                End If
                ' List equality is left to CAbbrNoList's own Equals, so whether order matters
                ' depends on that type.
                If Me.AbbrNoList.Equals(.AbbrNoList) = False Then
                    Return False
                End If

                If Me.Model.Equals(.Model) = False Then
                    Return False
                End If
                If Me.ReferLicence.Equals(.ReferLicence) = False Then
                    Return False
                End If

                If Me.AddressKind.Equals(.AddressKind) = False Then
                    Return False
                End If
                If Me.ImageType.Equals(.ImageType) = False Then
                    Return False
                End If
                If Me.IconID.Equals(.IconID) = False Then
                    Return False
                End If
            End With
            Return True

        End Function
#End Region

        ''' <summary>
        ''' デフォルト値の設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit False the group keeps its number and edit status while its content is
            ' cleared; True also resets it to an unnumbered, NotRegistered group.
            If _DoInit Then
                myGroupAbbrNo = ""
                myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            End If

            myName = ""
            mySendGroup = ""

            ' A new list object is assigned, so anyone still holding the old list keeps its
            ' previous numbers.
            myAbbrNoList = New Parameter.CAbbrNoList()

            myModel = Model_Monochrome

            ' Reset in place, unlike the AbbrNoList above, so any other holder of this
            ' ReferLicence object sees the reset too.
            myReferLicence.SetDefault()

            myAddressKind = "Public"

            myImageType = IMAGE_ICON
            myIconID = "1"
        End Sub

        ''' <summary>
        ''' パネル上の表示に対応したAbbrNo
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                ' Only a numeric group number is padded to LENGTH_NUMBER digits: "7" gives "007",
                ' "1234" stays "1234" because PadLeft never shortens, and "A1" gives an empty
                ' string.
                If IsNumeric(myGroupAbbrNo) Then
                    Return myGroupAbbrNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' 有効な内容が入っているか
        ''' </summary>
        ''' <returns>有効の場合True</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Registered, Appended and Modified are treated as live groups; every other flag,
            ' including the error flags, returns False.
            Select Case myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else                    '削除の場合は空も同然
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 内容に登録、変更、削除があるか
        ''' </summary>
        ''' <returns>登録、変更、削除がある場合True</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Deleted counts as an edit here although IsEntry treats it as empty; Registered and
            ' NotRegistered are unedited.
            Select Case myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' エラーか？
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Only the two error flags count; a group in error is neither an entry nor edited.
            Select Case myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.OnError, Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 存在しているか（登録されているかエラー状態）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean

            ' True for any live or error-state group; Or evaluates both calls, which here only
            ' read myEditFlag.
            Return (Me.IsEntry Or Me.IsError)

        End Function

        Public Function WhatIsMySendGroup() As Device.Common.CEnumDefine.SendGroupType
            ' Maps the stored string to the enum using the constants SEND_GROUP_SCAN and
            ' SEND_GROUP_FAX; an empty or other value gives DoNotCare.
            Select Case mySendGroup
                Case SEND_GROUP_SCAN
                    Return Device.Common.CEnumDefine.SendGroupType.Scan
                Case SEND_GROUP_FAX
                    Return Device.Common.CEnumDefine.SendGroupType.Fax
                Case Else
                    Return Device.Common.CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function
        ''' <summary>
        ''' Both helpers go through WhatIsMySendGroup, so the string-to-enum mapping lives in one
        ''' place.
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean
            If WhatIsMySendGroup() = Device.Common.CEnumDefine.SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function
        Public Function IsSendGroupFax() As Boolean
            If WhatIsMySendGroup() = Device.Common.CEnumDefine.SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function
        Public Function WhatIsMyTargetModel() As Device.Common.CEnumDefine.TargetModelType
            ' Maps the two model strings defined above to the enum.
            Select Case myModel
                Case Model_Monochrome
                    Return Device.Common.CEnumDefine.TargetModelType.Monochrome
                Case Model_Color
                    Return Device.Common.CEnumDefine.TargetModelType.Color
            End Select
        End Function

#Region "Packaging"
        Public Const SEND_GROUP_SCAN As String = "Scan"
        Public Const SEND_GROUP_FAX As String = "Fax"

        ''' <summary>
        ''' Shared by all instances and filled once by the shared constructor; its order defines the
        ''' package column order.
        ''' </summary>
        Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection
        Public Const LENGTH_NUMBER As Integer = 3
        ''' <summary>
        ''' Runs once before the class is first used, so the header list always holds its seven
        ''' names when GetPackageHeader runs.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName.Add("GroupNo")
            m_PackageDataName.Add("Name")
            m_PackageDataName.Add("SendGroup")

            m_PackageDataName.Add("UseReferLicence")
            m_PackageDataName.Add("ReferGroupNo")
            m_PackageDataName.Add("ReferPossibleLevel")

            m_PackageDataName.Add("AbbrNoList")
        End Sub

        Public Shared Function GetPackageHeader() As String

            Dim sb As New System.Text.StringBuilder

            ' Every name but the last is followed by a tab; the last is appended alone, so the
            ' header has no trailing tab. With the seven names the result is
            ' "GroupNo<tab>Name<tab>...<tab>AbbrNoList".
            For cnt As Integer = 0 To m_PackageDataName.Count - 2
                sb.Append(m_PackageDataName(cnt) & vbTab)
            Next

            ' Assumes the list is not empty, which the shared constructor guarantees.
            sb.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return sb.ToString

        End Function


#End Region

        ''' <summary>
        ''' Writes seven tab-separated values matching the header order: number, name, the fixed
        ''' literal "Send" in the SendGroup column whatever SendGroup holds, the three ReferLicence
        ''' values, then the member list.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim sb As New System.Text.StringBuilder
            sb.Append(GroupAbbrNo & vbTab)
            sb.Append(Name & vbTab)

            '@Providerから最後にグループを作成するときに問題を防ぐ
            sb.Append("Send" & vbTab)

            ' The ReferLicence values are turned into text by string concatenation, and each is
            ' followed by a tab because the member list always comes after them.
            sb.Append(ReferLicence.UseReferLicence & vbTab)
            sb.Append(ReferLicence.ReferGroupNo & vbTab)
            sb.Append(ReferLicence.ReferPossibleLevel & vbTab)
            Dim csvdata As New System.Text.StringBuilder
            ' Joins all members but the last with ':' and no trailing colon: numbers 1, 5 and 12
            ' give "1:5:12".
            For ix As Integer = 0 To AbbrNoList.Count - 2
                csvdata.Append(AbbrNoList(ix) & ":")
            Next
            ' An empty member list leaves the last column empty instead of reading index -1.
            If AbbrNoList.Count > 0 Then
                csvdata.Append(AbbrNoList(AbbrNoList.Count - 1))
            End If

            sb.Append(csvdata.ToString)
            Return sb.ToString
        End Function

    End Class
    ''' <summary>
    ''' GroupAbbrコレクションクラス
    ''' </summary>
    '''<remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV40.Device.Address")> _
    Public Class CGroupAbbrCollection
        Inherits CollectionBase

        ''' <summary>
        ''' 規定件数 
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COUNT_MAX As Integer = 2000


#Region "IList相当のリストコード"
        ''' <summary>
        ''' 人要素取得
        ''' </summary>
        ''' <param name="index">人番号</param>
        ''' <value>人要素</value>
        ''' <returns>取得された要素</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CGroupAbbr
            Get
                ' Same behaviour as CAbbrCollection.Item: the object is cast back to CGroupAbbr,
                ' and an out-of-range index throws.
                Return CType(Me.List(index), CGroupAbbr)
            End Get
            Set(ByVal Value As CGroupAbbr)
                Me.List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' 項目を追加する
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CGroupAbbr) As Integer
            ' Returns the new zero-based slot; CollectionBase rejects Nothing with
            ' ArgumentNullException.
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' 項目の位置を取得する
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 項目を挿入する
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            ' index may be from 0 to Count; later groups shift up by one.
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 項目を削除する
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CGroupAbbr)
            ' Throws ArgumentException when the group is not in the list, as CollectionBase does
            ' for any missing value.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 項目を含んでいるか
        ''' </summary>
        ''' <param name="value">調査する人要素</param>
        ''' <returns>含んでいればTrue</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CGroupAbbr) As Boolean
            ' Uses the list's Object.Equals lookup; use ContainsKey to test by group number
            ' instead.
            Return Me.List.Contains(value)
        End Function
#End Region

        '引数のコレクションオブジェクトの内容をコピーする。
        ''' <summary>
        ''' 複製を作る
        ''' </summary>
        ''' <returns>複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CGroupAbbrCollection
            Dim newPer As New CGroupAbbrCollection
            Dim cnt As Integer

            For cnt = 0 To Me.Count - 1
                ' Each group is copied with its own Copy, so member lists and ReferLicence objects
                ' are not shared with the source.
                newPer.Add(Me.Item(cnt).Copy())
            Next
            Return newPer
        End Function
        '引数のコレクションオブジェクトと同じ内容か調べます。
        ''' <summary>
        ''' 同一内容か調べる
        ''' </summary>
        ''' <param name="objInfo">比較元</param>
        ''' <returns>同一ならTrue</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
            Dim cnt As Integer

            ' A missing collection never matches.
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For cnt = 0 To Me.Count - 1
                ' This calls CGroupAbbr.Equals, which ignores EditFlag, so two collections whose
                ' groups differ only in edit status compare equal; order still matters.
                If objInfo(cnt).Equals(Me.Item(cnt)) = False Then
                    Return False
                End If
            Next
            Return True

        End Function


        ''' <summary>
        ''' Groupアドレス登録件数の取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount() As Integer
            Dim cc As Integer = 0

            For cnt As Integer = 0 To Me.Count - 1
                ' Only Registered groups count; Appended or Modified groups are not included.
                If Me.Item(cnt).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    cc += 1
                End If
            Next

            Return cc
        End Function

        ''' <summary>
        ''' 内容にエラーがあるか
        ''' </summary>
        ''' <returns>エラーがある場合True</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Stops at the first group in an error state; an empty collection returns False.
            For cnt As Integer = 0 To Me.Count - 1
                If Me.Item(cnt).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' 内容に登録、変更、削除があるか
        ''' </summary>
        ''' <returns>登録、変更、削除がある場合True</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Stops at the first group flagged Modified, Appended or Deleted; an empty collection
            ' returns False.
            For cnt As Integer = 0 To Me.Count - 1
                If Me.Item(cnt).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' コレクション中の要素と同じ値を持つ要素が存在するか
        ''' </summary>
        ''' <param name="target">検査する要素</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean
            ' Nothing is never treated as a duplicate.
            If target Is Nothing Then
                Return False
            End If
            ' Groups without a number cannot clash, so they return False without scanning.
            If target.GroupAbbrNo Is Nothing OrElse target.GroupAbbrNo.Equals("") Then
                Return False
            End If

            ' Compares group numbers across every element irrespective of EditFlag, so a Deleted
            ' group still blocks its number, and a target that is already in the collection finds
            ' itself and returns True.
            For cnt As Integer = 0 To Me.Count - 1
                If target.GroupAbbrNo.Equals(Me.Item(cnt).GroupAbbrNo) Then
                    Return True
                End If
            Next
            Return False
        End Function

    End Class

End Namespace
