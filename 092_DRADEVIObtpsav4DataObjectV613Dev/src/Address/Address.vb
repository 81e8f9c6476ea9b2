Imports System.Xml.Serialization
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine

Namespace Address


#Region "CAbbrColection"

    ''' <summary>
    ''' 	A strongly-typed collection of CAbbr objects.
    ''' </summary>
    <Serializable()> _
    <XmlType(Namespace:="DataObjectV613.Device.Address")> _
    Public Class CAbbrCollection
        Inherits CollectionBase
        Implements v2.DataObject.ICopyPastable                     ' ADD 2012/05/22 DataObjectV519 Release対応(IFax対応分) For UnitTest

        ''' <summary>
        ''' Upper limit on the number of single addresses. Add and Insert do not check it.
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000


        ''' <summary>
        '''    Counts the number of objects failed during package operations.
        ''' </summary>
        Private myItemFailedCount As Integer = 0

        ''' <summary>
        '''     CAbbrCollection.Item Property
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
        '''		CAbbrCollection.Add Method
        ''' </summary>
        Public Function Add(ByVal value As CAbbr) As Integer
            Return List.Add(value)
        End Function 'Add

        ''' <summary>
        '''     CAbbrCollection.IndexOf Method
        ''' </summary>
        Public Function IndexOf(ByVal value As CAbbr) As Integer
            Return List.IndexOf(value)
        End Function 'IndexOf

        ''' <summary>
        '''     CAbbrCollection.Insert Method
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
            List.Insert(index, value)
        End Sub 'Insert

        ''' <summary>
        '''     CAbbrCollection.Remove Method
        ''' </summary>
        Public Sub Remove(ByVal value As CAbbr)
            List.Remove(value)
        End Sub 'Remove

        ''' <summary>
        '''     CAbbrCollection.Contains Method
        ''' </summary>
        Public Function Contains(ByVal value As CAbbr) As Boolean
            Return List.Contains(value)
        End Function 'Contains

        ''' <summary>
        ''' CAbbrCollectionを複写します
        ''' </summary>
        ''' <returns>複写されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAbbrCollection
            Dim tmp As New CAbbrCollection

            For i As Integer = 0 To Me.Count - 1
                ' Each address comes from its own Copy, so the new collection holds no item of
                ' this one.
                tmp.Add(Me.Item(i).Copy)
            Next

            ' The failure count travels with the copy, so Copy and Clone both keep it. Add, Insert
            ' and Remove never change it.
            tmp.ItemFailedCount = Me.myItemFailedCount

            Return tmp
        End Function

        ''' <summary>
        ''' CAbbrCollectionの内容を確認します
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True:同一の場合</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAbbrCollection) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            ' Order matters: the same items in a different order compare unequal. ItemFailedCount
            ' is not part of the comparison.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' CAbbrCollection内で登録済みであるCAbbrの数を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount() As Integer
            Dim nRet As Integer = 0

            For idx As Integer = 0 To Me.Count - 1
                ' Only Registered counts here. Add and Modify entries that CGroupAbbr.IsEntry
                ' would accept are left out, and DataCount counts every item whatever its state.
                If Me(idx).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    nRet = nRet + 1
                End If
            Next

            Return nRet
        End Function

        ''' <summary>
        ''' CAbbrCollection内で登録済みであるCAbbrのうち
        ''' SendModeが同じである物の数を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
            'SendModeがnull or 空文字であったりした場合、０を返すようにする
            If CountSendMode Is Nothing OrElse "".Equals(CountSendMode) Then
                Return 0
            End If
            Dim nCount As Integer = 0
            For idx As Integer = 0 To Me.Count - 1
                If Me(idx).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    ' Exact String.Equals match against each registered item's SendMode.
                    If CountSendMode.Equals(Me(idx).SendConfiguration.AddressInfo.SendMode) Then
                        nCount += 1
                    End If
                End If
            Next
            Return nCount
        End Function

        Public Function IsError() As Boolean
            For idx As Integer = 0 To Me.Count - 1
                ' Stops at the first item in an error state. An empty collection is neither in
                ' error nor edited.
                If Me(idx).IsError Then Return True
            Next
            Return False
        End Function

        Public Function IsEdited() As Boolean
            For idx As Integer = 0 To Me.Count - 1
                If Me(idx).IsEdited Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' 指定されたAbbrNoを持つCAbbrの参照を返す
        ''' </summary>
        ''' <param name="key"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                Dim idx As Integer
                For idx = 0 To Me.Count - 1
                    ' Returns the stored item itself, not a copy, so changes made through it
                    ' change the collection. With duplicate numbers the first one wins, and no
                    ' match gives Nothing. key must not be Nothing.
                    If key.Equals(Me(idx).AbbrNo) Then
                        Return Me(idx)
                    End If
                Next
                Return Nothing
            End Get
        End Property

#Region "Implements IClonable"

        ''' <summary>
        '''   ICopyPastable.VersionKeyのインプリメント
        ''' </summary>
        Public Function VersionKey() As String Implements v2.DataObject.ICopyPastable.VersionKey
            ' Version identifier for copy and paste. It is the same string that opens the XmlType
            ' namespace of these classes.
            Return "DataObjectV613"
        End Function
        ''' <summary>
        '''    Creates a new object that is a copy of the current instance.
        ''' </summary>
        ''' <returns>A new object that is a copy of this instance.</returns>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Clone is Copy, so it carries ItemFailedCount too.
            Clone = Me.Copy
        End Function
        ''' <summary>
        '''    Populates a System.Runtime.Serialization.SerializationInfo with the data needed to serialize the target object.
        ''' </summary>
        ''' <param name="info">The System.Runtime.Serialization.SerializationInfo to populate with data.</param>
        ''' <param name="context">The destination (see System.Runtime.Serialization.StreamingContext) for this serialization.</param>
        ''' <remarks>This member overrides System.Runtime.Serialization.ISerializable.GetObjectData.</remarks>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            info.SetType(GetType(CAbbrCollection))
        End Sub

        Public Function DataCount() As Integer Implements v2.DataObject.ICopyPastable.DataCount
            ' Counts every item whatever its edit state, unlike GetEntryCount.
            Return Me.Count
        End Function

        Public Function GetSmimeDataCount() As Integer
            Dim cnt As Integer = 0
            ' Each address counts at most once. When ASCII certificate data is present, Continue
            ' For skips the binary check. Nothing and zero length both mean no certificate. For
            ' example, one item with ASCII only, one with binary only, one with both and one with
            ' neither give 3.
            For Each abbr As CAbbr In Me.List
                ' ASCII証明書データチェック
                If Not abbr.SendConfiguration.AddressInfo.CertificationData Is Nothing Then
                    If Not abbr.SendConfiguration.AddressInfo.CertificationData.Length = 0 Then
                        cnt += 1
                        Continue For
                    End If
                End If
                ' Binary証明書データチェック
                If Not abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData Is Nothing Then
                    If Not abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData.Length = 0 Then
                        cnt += 1
                    End If
                End If
            Next
            Return cnt
        End Function

#End Region

        Public Property ItemFailedCount() As Integer
            Get
                Return Me.myItemFailedCount
            End Get
            Set(ByVal aNewVsl As Integer)
                Me.myItemFailedCount = aNewVsl
            End Set
        End Property


    End Class


#End Region

#Region "CAddressConfiguration"

    ''' <summary>
    ''' Every setting is held as a string.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV613.Device.Address")> _
    Public Class CAddressConfiguration
        Private mySupport As String
        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal value As String)
                mySupport = value
            End Set
        End Property

        Private myMaxValue As String
        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal value As String)
                myMaxValue = value
            End Set
        End Property

        Private myUserEdit As String
        Public Property UserEdit() As String
            Get
                Return myUserEdit
            End Get
            Set(ByVal value As String)
                myUserEdit = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Equals calls Equals on this instance's values, so these fields must stay
            ' non-Nothing. The empty strings set here meet that.
            mySupport = ""
            myMaxValue = ""
            myUserEdit = ""
        End Sub

        ''' <summary>
        ''' CAddressConfigurationを複写します
        ''' </summary>
        ''' <returns>複写されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Overloads Function Copy() As CAddressConfiguration
            Dim obj As New CAddressConfiguration()

            obj.Support = Me.Support
            obj.MaxValue = Me.MaxValue
            obj.UserEdit = Me.UserEdit
            Return obj
        End Function

        ''' <summary>
        ''' CAddressConfigurationの内容を確認します
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True:同一の場合</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
            ' objInfo must not be Nothing. All three values must match exactly.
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
    ''' Same shape as CAddressConfiguration, without UserEdit.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV613.Device.Address")> _
    Public Class CCopyConfiguration
        Private mySupport As String
        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal value As String)
                mySupport = value
            End Set
        End Property

        Private myMaxValue As String
        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal value As String)
                myMaxValue = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Equals calls Equals on these values, so they must stay non-Nothing.
            mySupport = ""
            myMaxValue = ""
        End Sub

        ''' <summary>
        ''' CCopyConfigurationを複写します
        ''' </summary>
        ''' <returns>複写されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Overloads Function Copy() As CCopyConfiguration
            Dim obj As New CCopyConfiguration()

            obj.Support = Me.Support
            obj.MaxValue = Me.MaxValue
            Return obj
        End Function

        ''' <summary>
        ''' CCopyConfigurationの内容を確認します
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True:同一の場合</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean
            ' objInfo must not be Nothing.
            With objInfo
                If Not Me.Support.Equals(.Support) Then Return False
                If Not Me.MaxValue.Equals(.MaxValue) Then Return False

            End With

            Return True
        End Function

    End Class

#End Region

#Region "CDefulatAddressSetting"

    <XmlType(Namespace:="DataObjectV613.Device.Address")> _
    Public Class CDefulatAddressSetting

        Private myDefaultScanJob As CProgramKey
        Public Property DefaultScanJob() As CProgramKey
            Get
                Return myDefaultScanJob
            End Get
            Set(ByVal value As CProgramKey)
                myDefaultScanJob = value
            End Set
        End Property

        Private myDefaultFaxJob As CProgramKey
        Public Property DefaultFaxJob() As CProgramKey
            Get
                Return myDefaultFaxJob
            End Get
            Set(ByVal value As CProgramKey)
                myDefaultFaxJob = value
            End Set
        End Property

        Private myDefaultSendJob As Parameter.CSendJobInf
        Public Property DefaultSendJob() As Parameter.CSendJobInf
            Get
                Return myDefaultSendJob
            End Get
            Set(ByVal value As Parameter.CSendJobInf)
                myDefaultSendJob = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' All three start as new instances because Copy and Equals call methods on them.
            ' Setting any of these properties to Nothing makes Copy and Equals throw.
            myDefaultScanJob = New CProgramKey
            myDefaultFaxJob = New CProgramKey
            myDefaultSendJob = New Parameter.CSendJobInf
        End Sub

        ''' <summary>
        ''' CDefulatAddressSettingを複写します
        ''' </summary>
        ''' <returns>複写されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Overloads Function Copy() As CDefulatAddressSetting
            Dim obj As New CDefulatAddressSetting()

            obj.DefaultScanJob = Me.DefaultScanJob.Copy
            obj.DefaultFaxJob = Me.DefaultFaxJob.Copy
            obj.DefaultSendJob = Me.DefaultSendJob.Copy
            Return obj
        End Function

        ''' <summary>
        ''' CDefulatAddressSettingの内容を確認します
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True:同一の場合</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
            ' objInfo must not be Nothing. Each job is compared through its own Equals.
            With objInfo
                If Not Me.DefaultScanJob.Equals(.DefaultScanJob) Then Return False
                If Not Me.DefaultFaxJob.Equals(.DefaultFaxJob) Then Return False
                If Not Me.DefaultSendJob.Equals(.DefaultSendJob) Then Return False

            End With

            Return True
        End Function

    End Class

#End Region

#Region "CGroupAbbr"
    ''' <summary>
    ''' 外部公開される可能性がある項目に関しては、
    ''' Nothing  or ""(長さ０) の場合に、something else よりも優先的に
    ''' 選択されるよう
    ''' xsd:minimum occurs = '0' の属性を付与し、
    ''' xsi:nil='valueなし' にて表現する
    ''' </summary>
    <XmlType(TypeName:="GroupAbbr")> _
    Public Class CGroupAbbr

        Private myGroupAbbrNo As String
        Private myName As String
        Private myFurigana As String        ''ADD 2016/12/21 DataObjectV612 For RefactoringName
        Private myLanguage As String        ''ADD 2016/12/21 DataObjectV612 For RefactoringName
        Private mySearchKey As String       ''ADD 2013/10/30 For FailSafeCenter S-Rep Display bug
        Private myWellUse As String        ''ADD 2016/12/21 DataObjectV612 For RefactoringName
        Private mySendGroup As String


        Private myAbbrNoList As Parameter.CAbbrNoList
        Private myEditFlag As EEditFlag     ''ADD 2010/01/07(X_SPEC_DEVICE) Device DataClass Concept Assignment
        Private myModel As String
        Private myReferLicence As Parameter.CReferLicence
        Private myAddressKind As String
        Private myImageType As String   'ADD 2021/11/11 ImageType,IconID追加
        Private myIconID As String      'ADD 2021/11/11 ImageType,IconID追加

        Public Const Model_Monochrome As String = "Monochrome"      ''ADD 2010/01/21 Device DataClass Concept Assignment
        Public Const Model_Color As String = "Color"      ''ADD 2010/01/21 Device DataClass Concept Assignment


        ''Adjustの定数宣言
        Public Const SEND_GROUP_SCAN As String = "Scan"
        Public Const SEND_GROUP_FAX As String = "Fax"
        ''' <summary>
        ''' Width DispGroupAbbrNo pads the group number to with leading zeros.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3   ''グループアドレス番号の桁数（固定）

        Public Const IMAGE_NOTSET As String = "NotSet"
        Public Const IMAGE_ICON As String = "Icon"     'ADD 2021/11/11 ImageType,IconID追加
        'ADD 2013/10/21 For [S-Rep] What's New Table -----------------
        Public Const COMMON_ON As String = "On"               'ADD 2014/04/09 FCIS-002 (No.126)
        Public Const COMMON_OFF As String = "Off"
        'ADD END -------------------------------------------------------------
        Public Const Language_Zh_Cn As String = "Zh_Cn"            'ADD 2016/12/21 DataObjectV612 For RefactoringName
        Public Const Language_Other As String = "Other"            'ADD 2016/12/21 DataObjectV612 For RefactoringName
#Region "Property"

        Public Property GroupAbbrNo() As String
            Get
                Return myGroupAbbrNo
            End Get
            Set(ByVal value As String)
                myGroupAbbrNo = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''ADD START 2016/12/21 DataObjectV612 For RefactoringName
        Public Property Furigana() As String
            Get
                Return myFurigana
            End Get
            Set(ByVal value As String)
                myFurigana = value
            End Set
        End Property

        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal value As String)
                myLanguage = value
            End Set
        End Property
        ''ADD END 

        'ADD START 2013/10/30 For FailSafeCenter S-Rep Display bug
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal value As String)
                mySearchKey = value
            End Set
        End Property
        'ADD END -----------------------------------------------------------

        ''ADD START 2016/12/21 DataObjectV612 For RefactoringName
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal value As String)
                myWellUse = value
            End Set
        End Property

        ''ADD END 

        Public Property SendGroup() As String
            Get
                Return mySendGroup
            End Get
            Set(ByVal value As String)
                mySendGroup = value
            End Set
        End Property


        ''ARRAY<String>
        <System.Xml.Serialization.XmlArrayItemAttribute("AbbrNo")> _
        Public Property AbbrNoList() As Parameter.CAbbrNoList
            Get
                Return myAbbrNoList
            End Get
            Set(ByVal value As Parameter.CAbbrNoList)
                myAbbrNoList = value
            End Set
        End Property

        ''ADD START 2010/01/07(x_spec_device) Device DataClass Concept Assignment
        ''' <summary>
        ''' 編集フラグ
        ''' </summary>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property
        ''ADD END 2010/01/07(x_spec_device) 

        Public Property Model() As String
            Get
                Return myModel
            End Get
            Set(ByVal value As String)
                myModel = value
            End Set
        End Property

        '*****************Add 20100630 for New_DATA**********************
        ''' <summary>
        ''' ReferLicenceクラス
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ReferLicence() As Parameter.CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal value As Parameter.CReferLicence)
                myReferLicence = value
            End Set
        End Property
        '*****************Add 20100630 for New_DATA END**********************


        'ADD START 2013/07/29 For S-Rep DO Upgrade
        ''' <summary>
        ''' AddressKind
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal value As String)
                myAddressKind = value
            End Set
        End Property
        'ADD END 2013/07/29

        'ADD START 2021/11/11 ImageType, IconID追加
        Public Property ImageType() As String
            Get
                Return myImageType
            End Get
            Set(ByVal value As String)
                myImageType = value
            End Set
        End Property

        Public Property IconID() As String
            Get
                Return myIconID
            End Get
            Set(ByVal value As String)
                myIconID = value
            End Set
        End Property


        ''ADD END 2021/11/11 ImageType, IconID追加

#End Region

#Region "Method"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Equals needs every string field non-Nothing, and these starting values meet that.
            ' The defaults are WellUse "Off", Language "Other", ImageType "Icon" and IconID "1".
            myGroupAbbrNo = ""
            myName = ""
            'ADD START 2016/12/21 DataObjectV612 For RefactoringName
            myFurigana = String.Empty
            'ADD END

            myLanguage = Language_Other      '2016/08/09 FJ向けStandaloneで作成されたグループアドレスのLanguage項目に対する問題対応
            mySearchKey = ""        ''ADD 2013/10/30 For FailSafeCenter S-Rep Display bug
            myWellUse = COMMON_OFF   '2016/08/09 FJ向けStandaloneで作成されたグループアドレスのWellUse項目に対する問題対応
            mySendGroup = ""

            myAbbrNoList = New Parameter.CAbbrNoList
            myEditFlag = EEditFlag.NotRegistered    ''ADD 2010/01/07(X_SPEC_DEVICE) 
            myModel = Model_Monochrome              ''ADD 2010/01/21 Device DataClass Concept Assignment

            '*****************Add 20100630 for New_DATA**********************
            myReferLicence = New Parameter.CReferLicence
            '*****************Add 20100630 for New_DATA END**********************

            'ADD START 2013/07/29 For S-Rep DO Upgrade
            myAddressKind = ""

            'ADD 2021/11/11 ImageType, IconID追加
            myImageType = IMAGE_ICON
            myIconID = "1"
            'ADD END 2021/11/11
            'ADD END 2013/07/29 
        End Sub

        ''' <summary>
        ''' CGroupAbbrを複写します
        ''' </summary>
        ''' <returns>複写されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Overloads Function Copy() As CGroupAbbr
            Dim obj As New CGroupAbbr()

            obj.GroupAbbrNo = Me.GroupAbbrNo
            obj.Name = Me.Name

            'ADD START 2016/12/21 DataObjectV612 For RefactoringName
            obj.Furigana = Me.Furigana
            obj.Language = Me.Language
            'ADD END

            obj.SearchKey = Me.SearchKey        ''ADD 2013/10/30 For FailSafeCenter S-Rep Display bug
            obj.WellUse = Me.WellUse		'ADD CopyItemを追加

            obj.EditFlag = Me.EditFlag      ''ADD 2010/01/07(X_SPEC_DEVICE) 
            obj.SendGroup = Me.SendGroup    ''MOD 2010/03/10 for SellerReady
            ' AbbrNoList and ReferLicence are copied through their own Copy methods instead of
            ' sharing the instances. The string fields can be shared because strings are
            ' immutable.
            obj.AbbrNoList = Me.AbbrNoList.Copy()
            obj.Model = Me.Model            ''ADD 2010/01/21 

            '*****************Add 20100630 for New_DATA**********************
            obj.ReferLicence = Me.ReferLicence.Copy()
            '*****************Add 20100630 for New_DATA END**********************

            'ADD START 2013/08/02 For S-Rep DO Upgrade
            obj.AddressKind = Me.AddressKind
            'ADD END 2013/08/02 

            ''ADD START 2021/11/11
            obj.ImageType = Me.ImageType
            obj.IconID = Me.IconID
            'ADD END 2021/11/11

            Return obj
        End Function

        ''' <summary>
        ''' CGroupAbbrの内容を確認します
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True:同一の場合</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
            ' objInfo must not be Nothing, and every string property on this instance must be
            ' non-Nothing, because Equals is called on this instance's values. Copy carries
            ' EditFlag, but it is not compared here, so two groups that differ only in edit state
            ' are equal.
            With objInfo
                If Not Me.GroupAbbrNo.Equals(.GroupAbbrNo) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False

                'ADD START 2016/12/21 DataObjectV612 For RefactoringName
                If Not Me.Furigana.Equals(.Furigana) Then Return False
                If Not Me.Language.Equals(.Language) Then Return False

                'ADD END
                If Not Me.SearchKey.Equals(.SearchKey) Then Return False    ''ADD 2013/10/30 For FailSafeCenter S-Rep Display bug
                If Not Me.WellUse.Equals(.WellUse) Then Return False
                If Not Me.SendGroup.Equals(.SendGroup) Then Return False
                If Not Me.AbbrNoList.Equals(.AbbrNoList) Then Return False
                If Not Me.Model.Equals(.Model) Then Return False                        ''ADD 2010/01/26(X_SPEC_DEVICE) For x_spec_Device-Getリクエストに対するResponseに 余計なModelタグが追加される
                '*****************Add 20100630 for New_DATA**********************
                If Not Me.ReferLicence.Equals(.ReferLicence) Then Return False
                '*****************Add 20100630 for New_DATA END**********************
                'ADD START 2013/08/02 For S-Rep DO Upgrade
                If Not Me.AddressKind.Equals(.AddressKind) Then Return False
                'ADD END 2013/08/02 

                'ADD 2021/11/11 ImageType, IconID追加
                If Not Me.ImageType.Equals(.ImageType) Then Return False
                If Not Me.IconID.Equals(.IconID) Then Return False
                'ADD END 2021/11/11 

            End With

            Return True
        End Function

        ''' <summary>初期値を設定します</summary>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit False, the group number and edit flag survive, so an entry can be
            ' blanked without losing its number or state. All other fields return to the
            ' constructor's values except AddressKind, which becomes "Public" here but starts as
            ' "" in the constructor.
            If _DoInit Then
                myGroupAbbrNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If
            myName = ""

            'ADD START 2016/12/21 DataObjectV612 For RefactoringName
            myFurigana = String.Empty
            myLanguage = Language_Other

            'ADD END
            mySearchKey = ""        ''ADD 2013/10/30 For FailSafeCenter S-Rep Display bug
            myWellUse = COMMON_OFF
            mySendGroup = ""

            ' AbbrNoList is replaced by a new list, while ReferLicence is reset in place by its
            ' own SetDefault. Any reference to that ReferLicence held elsewhere sees the reset,
            ' and the field must not be Nothing at this point.
            myAbbrNoList = New Parameter.CAbbrNoList
            myModel = Model_Monochrome            ''ADD 2010/01/26(X_SPEC_DEVICE) For x_spec_Device-Getリクエストに対するResponseに 余計なModelタグが追加される

            '*****************Add 20100630 for New_DATA**********************
            myReferLicence.SetDefault()
            '*****************Add 20100630 for New_DATA END**********************

            'ADD START 2013/08/02 For S-Rep DO Upgrade
            myAddressKind = "Public"
            'ADD END 2013/08/02 

            ' Add (2021/09/29) For 2102_AcrossImage
            myImageType = IMAGE_ICON
            myIconID = "1"
            ' Add END
        End Sub

        ''' <summary>Status.Response.Get.GroupAbbrの出力用にフォーマットされた値</summary>
        <XmlIgnore()>
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                ' "7" becomes "007", while a longer number such as "1234" is not cut. Anything
                ' IsNumeric rejects, including "", gives "" rather than the raw value.
                If IsNumeric(Me.myGroupAbbrNo) Then
                    Return Me.myGroupAbbrNo.PadLeft(CGroupAbbr.LENGTH_NUMBER, "0"c)
                Else
                    Return ""    ''BBB  1Abbr/GroupAbbrNo は ""( 長さ０）の時有効と見なす
                End If
            End Get
        End Property

        ''' <summary>
        ''' Entryであるか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean                                 ''ADD 2010/01/07(X_SPEC_DEVICE) Device DataClass Concept Assignment
            ' Registered, Appended and Modified count as entries and Deleted does not. IsEdited counts
            ' Deleted but not Registered. The error states belong only to IsError, and
            ' NotRegistered belongs to none of the three.
            Select Case myEditFlag
                Case EEditFlag.Registered, EEditFlag.Appended, EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Editedであるか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean                                 ''ADD 2010/01/07(X_SPEC_DEVICE) Device DataClass Concept Assignment
            Select Case myEditFlag
                Case EEditFlag.Appended, EEditFlag.Modified, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Errorであるか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean                                 ''ADD 2010/01/07(X_SPEC_DEVICE) Device DataClass Concept Assignment
            'ADD 2010/01/29
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsExist() As Boolean
            ' Or evaluates both sides, which does no harm here because neither call changes state.
            ' A group awaiting Delete is neither an entry nor an error, so it does not exist.
            Return Me.IsEntry Or Me.IsError
        End Function

        Public Function WhatIsMySendGroup() As SendGroupType
            ' Only the values of SEND_GROUP_SCAN and SEND_GROUP_FAX are recognised. Nothing, ""
            ' and any other text fall to DoNotCare.
            Select Case mySendGroup
                Case SEND_GROUP_SCAN
                    Return SendGroupType.Scan
                Case SEND_GROUP_FAX
                    Return SendGroupType.Fax
                Case Else
                    Return SendGroupType.DoNotCare
            End Select
        End Function

        Public Function IsSendGroupScan() As Boolean
            If Me.WhatIsMySendGroup = SendGroupType.Scan Then Return True   ''MOD 2010/03/10 for SellerReady User
            Return False
        End Function

        Public Function IsSendGroupFax() As Boolean
            If Me.WhatIsMySendGroup = SendGroupType.Fax Then Return True   ''MOD 2010/03/10 for SellerReady User
            Return False
        End Function

        ''ADD START 2010/01/21 Device DataClass Concept Assignment
        Public Function WhatIsMyTargetModel() As TargetModelType
            Select Case myModel
                Case Model_Monochrome
                    Return TargetModelType.Monochrome
                Case Model_Color
                    Return TargetModelType.Color
            End Select
        End Function
        ''ADD END 2010/01/21

#End Region

#Region "Import Management Tool"
        ''' <summary>
        ''' Shared and filled once by the shared constructor. Its order is the column order of the
        ''' import header, so a name added here needs its value appended at the same position in
        ''' GetPackageDataRecord.
        ''' </summary>
        Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection

        Shared Sub New()
            '2008/10/30 Add
            m_PackageDataName.Add("GroupNo")
            m_PackageDataName.Add("Name")
            '2008/10/30 Add 
            m_PackageDataName.Add("SendGroup")
            m_PackageDataName.Add("UseReferLicence")
            m_PackageDataName.Add("ReferGroupNo")
            m_PackageDataName.Add("ReferPossibleLevel")
            m_PackageDataName.Add("AbbrNoList")
            'ADD START 2013/08/02 For S-Rep DO Upgrade
            m_PackageDataName.Add("AddressKind")
            'ADD END 2013/08/02 
            m_PackageDataName.Add("ImageType")          ''ADD 2021/11/11 ImageType、IconID追加
            m_PackageDataName.Add("IconID")             ''ADD 2021/11/11 ImageType、IconID追加
            'ADD START 2013/10/25 For [S-Rep] What's New Table ------------
            m_PackageDataName.Add("SearchKey")
            m_PackageDataName.Add("WellUse")
            m_PackageDataName.Add("Furigana")   ''ADD 2016/12/21 DataObjectV612 For RefactoringName
            m_PackageDataName.Add("Language")      ''ADD 2016/12/21 DataObjectV612 For RefactoringName
            'ADD END ----------------------------------------------------------------
        End Sub

        ''' <summary>
        ''' パッケージデータのヘッダを取得します
        ''' </summary>
        ''' <param name="isVLAN">VLAN変更フラグ</param>
        ''' <returns>パッケージヘッダ(タブ区切り文字列)</returns>
        ''' <remarks>
        ''' 項目のシーケンスが変更された場合(本メソッド作成後にGroupAbbrに項目追加された場合等を想定)、
        ''' 自動的に追従できます。
        ''' </remarks>
        Public Shared Function GetPackageHeader(Optional ByVal isVLAN As Boolean = False) As String
            ' "NetworkType" leads only when isVLAN is True.
            Dim resultString As New System.Text.StringBuilder
            '  タブを単位にパッケージの項目データ名を連結する
            If isVLAN = True Then
                resultString.Append("NetworkType" & vbTab)
            End If

            '  項目リストを回して、1つ前の項目を出力バッファに追加
            For i As Integer = 0 To m_PackageDataName.Count - 2
                resultString.Append(m_PackageDataName(i) & vbTab)
            Next
            '  最後の項目を出力バッファに追加（１つ前の項目として追加できないため）
            resultString.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return resultString.ToString
        End Function
        ''' <summary>
        ''' 本オブジェクトのパッケージデータのレコードを取得します
        ''' </summary>
        ''' <param name="isVLAN">VLAN変更フラグ</param>
        ''' <returns>パッケージデータのレコード</returns>
        ''' <remarks>
        ''' 項目のシーケンスが変更された場合(本メソッド作成後に Parameter.vb に項目追加された場合等を想定)、
        ''' 自動的に追従できます。
        ''' </remarks>
        Public Function GetPackageDataRecord(Optional ByVal isVLAN As Boolean = False) As String
            Dim resultString As New System.Text.StringBuilder()

            ' Pairs with the "NetworkType" column in GetPackageHeader. Header and record must be
            ' built with the same isVLAN value, or every later column shifts by one.
            If isVLAN = True Then
                resultString.Append("NW2" & vbTab)
            End If

            'タブを単位にパッケージの項目データ名を連結する
            '差し込み済み・差込み処理が無いもの
            resultString.Append(Me.GroupAbbrNo & vbTab)    ''ADD 2012/01/12(X_SPEC_CONTACT) For GroupAbbrのImport可能化対応
            resultString.Append(Me.Name & vbTab)
            ' The SendGroup column always gets the literal "Send", whatever the SendGroup property
            ' holds.
            resultString.Append("Send" & vbTab)
            resultString.Append(Me.ReferLicence.UseReferLicence & vbTab)
            resultString.Append(Me.ReferLicence.ReferGroupNo & vbTab)
            resultString.Append(Me.ReferLicence.ReferPossibleLevel & vbTab)

            '差し込み処理が必要
            Dim AbbrNoList As New StringBuilder
            ' Joins the numbers with ":" and no trailing separator. For example, "3", "7" and "12"
            ' give "3:7:12" and a single number gives just that number. An empty list gives an
            ' empty field, but the tab after it is still written below.
            For i As Integer = 0 To Me.AbbrNoList.Count - 2
                AbbrNoList.Append(Me.AbbrNoList(i) & ":")
            Next
            If Me.AbbrNoList.Count > 0 Then
                AbbrNoList.Append(Me.AbbrNoList(Me.AbbrNoList.Count - 1))
            End If
            ' The tab after the joined list is appended separately so an empty list still keeps
            ' its column.
            resultString.Append(AbbrNoList.ToString)
            resultString.Append(vbTab)
            resultString.Append("Public" & vbTab)   ''ADD 2013/07/29 For PrivateGroupAddressの所在管理 S-Repへ流し込む時に"Public"を入れておく
            resultString.Append(Me.ImageType & vbTab)  ''ADD 2021/11/11 ImageType、IconID追加
            ' The tab for IconID is appended on the next line, so the column count stays the same
            ' as in the header.
            resultString.Append(Me.IconID)                    ''ADD 2021/11/11 ImageType、IconID追加
            resultString.Append(vbTab)
            'ADD START 2013/10/25 For [S-Rep] What's New Table ------------
            resultString.Append(Me.SearchKey & vbTab)
            resultString.Append(Me.WellUse & vbTab)
            'ADD END ----------------------------------------------------------------

            'ADD START 2016/12/21 DataObjectV612 For RefactoringName
            resultString.Append(Me.Furigana & vbTab)
            ' Last column, written without a tab so the record ends the same way the header does.
            resultString.Append(Me.Language)
            'ADD END

            Return resultString.ToString
        End Function
#End Region

        ''ADD START 2013/10/15 For [S-Rep] What's New Table -------------------
#Region "Property - S-Rep"
        ''' <summary>WellUse有効フラグ</summary>
        <XmlIgnore()>
        Public Property IsWellUse() As Boolean
            Get
                ' Reading repairs a Nothing or empty WellUse to "Off" in the field itself. A
                ' getter call can therefore change what the WellUse property and Equals see
                ' afterwards. Any value other than exactly "On" reads as False.
                If String.IsNullOrEmpty(myWellUse) Then myWellUse = COMMON_OFF
                If myWellUse.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes only the two constants, so after a set WellUse holds "On" or "Off".
                If value Then
                    myWellUse = COMMON_ON
                Else
                    myWellUse = COMMON_OFF
                End If
            End Set
        End Property

#End Region
        ''ADD END ----------------------------------------------------------------------

    End Class

#End Region

#Region "CGroupAbbrCollection"

    ''' <summary>
    ''' 	A strongly-typed collection of CGroupAbbr objects.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV613.Device.Address")> _
    Public Class CGroupAbbrCollection
        Inherits CollectionBase

        ''' <summary>
        ''' Same limit for group addresses. Add and Insert do not check it.
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000

        ''' <summary>
        '''     CGroupAbbrCollection.Item Property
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
        '''		CGroupAbbrCollection.Add Method
        ''' </summary>
        Public Function Add(ByVal value As CGroupAbbr) As Integer
            Return List.Add(value)
        End Function 'Add

        ''' <summary>
        '''     CGroupAbbrCollection.IndexOf Method
        ''' </summary>
        Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
            ' CGroupAbbr only overloads Equals for its own type and does not override
            ' Object.Equals. IndexOf, Remove and Contains therefore match by reference, not by
            ' content. Use ContainsKey to look up by group number.
            Return List.IndexOf(value)
        End Function 'IndexOf

        ''' <summary>
        '''     CGroupAbbrCollection.Insert Method
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            List.Insert(index, value)
        End Sub 'Insert

        ''' <summary>
        '''     CGroupAbbrCollection.Remove Method
        ''' </summary>
        Public Sub Remove(ByVal value As CGroupAbbr)
            List.Remove(value)
        End Sub 'Remove

        ''' <summary>
        '''     CGroupAbbrCollection.Contains Method
        ''' </summary>
        Public Function Contains(ByVal value As CGroupAbbr) As Boolean
            Return List.Contains(value)
        End Function 'Contains


        ''' <summary>
        ''' CGroupAbbrCollectionを複写します
        ''' </summary>
        ''' <returns>複写されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CGroupAbbrCollection
            Dim tmp As New CGroupAbbrCollection

            For i As Integer = 0 To Me.Count - 1
                ' Each group is copied, so the new collection shares no CGroupAbbr with this one.
                tmp.Add(Me.Item(i).Copy)
            Next

            Return tmp
        End Function

        ''' <summary>
        ''' CGroupAbbrCollectionの内容を確認します
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True:同一の場合</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean

            ' Nothing gives False. Otherwise the counts must match, and items are compared
            ' pairwise in order with CGroupAbbr.Equals, which ignores EditFlag.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' CGroupAbbrCollection内で登録済みであるCGroupAbbrの数を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount() As Integer                      ''ADD 2010/01/07(X_SPEC_DEVICE) Device DataClass Concept Assignment
            Dim nRet As Integer = 0

            For idx As Integer = 0 To Me.Count - 1
                ' Only Registered counts, as in CAbbrCollection.GetEntryCount.
                If Me(idx).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    nRet = nRet + 1
                End If
            Next
            Return nRet
        End Function

        Public Function IsError() As Boolean
            For idx As Integer = 0 To Me.Count - 1
                If Me(idx).IsError Then Return True
            Next
            Return False
        End Function

        Public Function IsEdited() As Boolean
            For idx As Integer = 0 To Me.Count - 1
                If Me(idx).IsEdited Then Return True
            Next
            Return False
        End Function
#Region "ContainsKey"
        ''' <summary>
        ''' 追加するGroupAbbrCollectionに存在するGroupNoが
        ''' すでに存在するかを確認する 
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean
            '引数がnothingであった場合は常にFalse
            If target Is Nothing Then
                ' A group without a number can never collide, so Nothing or an empty GroupAbbrNo
                ' is never reported as present.
                Return False
            End If
            '無い場合はFalse
            If target.GroupAbbrNo Is Nothing OrElse target.GroupAbbrNo.Equals("") Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                ' Equals is called on the target's number, which is known to be non-empty here, so
                ' stored items whose GroupAbbrNo is Nothing never match. Any edit state matches,
                ' including Delete, and the first hit returns.
                If (target.GroupAbbrNo.Equals(Me.Item(i).GroupAbbrNo)) Then
                    Return True
                End If
            Next
            Return False
        End Function

#End Region
    End Class

#End Region

End Namespace
