' Describes storage boxes as XML-serializable objects in the DataObjectV32.Device.Box namespace: a
' box's identity, passwords and lifetime, its name and attribute settings, who created it, and box
' counts for each box type. Composite types nest rather than flatten. CBoxInfo holds a
' CCommonBoxInf, which holds a CBoxAttribute, and a CCreateInf, which holds a CCommonTime;
' CBoxConfigurationInfo holds a CBoxConfiguration with counts for Relay, User and BulletinBoard
' boxes. Each class in the file follows one pattern: the constructor builds its nested objects and
' sets text defaults, Copy clones through each child's Copy, and a typed Equals compares field by
' field and stops at the first difference. Two list types store CBoxInfo entries and hand copying
' and comparison down to them element by element.
Imports System.Collections
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common

Namespace Box
    ''' <summary>
    ''' The full record for one box. Every field except ComInf and CreateInf is text, including the
    ''' WellUse flag, the LifeTime number and the file count, so callers must parse them when they
    ''' need values.
    ''' </summary>
    <System.Xml.Serialization.XmlType( _
Namespace:="DataObjectV32.Device.Box")> _
    Public Class CBoxInfo
        '----------------------------------------
        'コンストラクタ
        '----------------------------------------
        Public Sub New()
            ' XmlSerializer keeps these defaults for elements missing from the XML. SearchKey
            ' starts at "Other", WellUse at "False", LifeTime at "0", and every other text field
            ' at "", so Equals meets no Nothing field in a fresh instance.
            myBoxID = ""
            ' ComInf and CreateInf are built here because Copy and Equals call their members
            ' directly.
            myComInf = New CCommonBoxInf
            myPassword = ""
            mySearchKey = "Other"
            myWellUse = "False"
            myCommunicationPassword = ""
            myLifeTime = "0"
            myCreateInf = New CCreateInf
            myValidPassword = ""
            myNumberOfFile = ""
            myServerName = ""
            myTrackID = ""
        End Sub
        ''' <summary>
        ''' Text fields are assigned as they are because strings are immutable. ComInf and CreateInf
        ''' go through their own Copy, so the nested name, attribute and creation data are
        ''' duplicated rather than shared.
        ''' </summary>
        Public Function Copy() As CBoxInfo
            Dim cln As New CBoxInfo
            With cln
                .BoxID = Me.BoxID
                .ComInf = Me.ComInf.Copy
                .Password = Me.Password
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .CommunicationPassword = Me.CommunicationPassword
                .LifeTime = Me.LifeTime
                .CreateInf = Me.CreateInf.Copy
                .ValidPassword = Me.ValidPassword
                .NumberOfFile = Me.NumberOfFile
                .ServerName = Me.ServerName
                .TrackID = Me.TrackID
            End With
            Return cln
        End Function

        ''' <summary>
        ''' This typed overload runs only when the argument's static type is CBoxInfo; list lookups
        ''' still compare by reference. Fields are compared in declaration order with ordinal,
        ''' case-sensitive String.Equals, both passwords included, and the first difference returns
        ''' False. The argument must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBoxInfo) As Boolean
            With objInfo
                If Me.BoxID.Equals(objInfo.BoxID) = False Then Return False
                ' Hands the comparison to CCommonBoxInf.Equals, which compares BoxName and then
                ' the three CBoxAttribute strings.
                If Me.ComInf.Equals(objInfo.ComInf) = False Then Return False
                If Me.Password.Equals(objInfo.Password) = False Then Return False
                If Me.SearchKey.Equals(objInfo.SearchKey) = False Then Return False
                If Me.WellUse.Equals(objInfo.WellUse) = False Then Return False
                If Me.CommunicationPassword.Equals(objInfo.CommunicationPassword) = False Then Return False
                If Me.LifeTime.Equals(objInfo.LifeTime) = False Then Return False
                ' Hands the comparison to CCreateInf.Equals, whose last step is CCommonTime.Equals
                ' on the creation time.
                If Me.CreateInf.Equals(objInfo.CreateInf) = False Then Return False
                If Me.ValidPassword.Equals(objInfo.ValidPassword) = False Then Return False
                If Me.NumberOfFile.Equals(objInfo.NumberOfFile) = False Then Return False
                If Me.ServerName.Equals(objInfo.ServerName) = False Then Return False
                If Me.TrackID.Equals(objInfo.TrackID) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' The properties below add no validation, so callers can assign any text to these fields.
        ''' </summary>
        Private myBoxID As String
        Private myComInf As CCommonBoxInf
        Private myPassword As String
        Private mySearchKey As String
        Private myWellUse As String
        Private myCommunicationPassword As String
        Private myLifeTime As String
        Private myCreateInf As CCreateInf
        Private myValidPassword As String
        Private myNumberOfFile As String
        Private myServerName As String
        Private myTrackID As String
        Public Property BoxID() As String
            Get
                Return myBoxID
            End Get
            Set(ByVal Value As String)
                myBoxID = Value
            End Set
        End Property
        ''' <summary>
        ''' The setter stores the object it is given, not a copy, so the caller and this box share
        ''' it afterwards.
        ''' </summary>
        Public Property ComInf() As CCommonBoxInf
            Get
                Return myComInf
            End Get
            Set(ByVal Value As CCommonBoxInf)
                myComInf = Value
            End Set
        End Property
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property
        Public Property CommunicationPassword() As String
            Get
                Return myCommunicationPassword
            End Get
            Set(ByVal Value As String)
                myCommunicationPassword = Value
            End Set
        End Property
        Public Property LifeTime() As String
            Get
                Return myLifeTime
            End Get
            Set(ByVal Value As String)
                myLifeTime = Value
            End Set
        End Property
        ''' <summary>
        ''' Like ComInf, the assigned object is kept by reference; Copy is the way to get an
        ''' independent CCreateInf.
        ''' </summary>
        Public Property CreateInf() As CCreateInf
            Get
                Return myCreateInf
            End Get
            Set(ByVal Value As CCreateInf)
                myCreateInf = Value
            End Set
        End Property
        Public Property ValidPassword() As String
            Get
                Return myValidPassword
            End Get
            Set(ByVal Value As String)
                myValidPassword = Value
            End Set
        End Property
        Public Property NumberOfFile() As String
            Get
                Return myNumberOfFile
            End Get
            Set(ByVal Value As String)
                myNumberOfFile = Value
            End Set
        End Property
        Public Property ServerName() As String
            Get
                Return myServerName
            End Get
            Set(ByVal Value As String)
                myServerName = Value
            End Set
        End Property
        Public Property TrackID() As String
            Get
                Return myTrackID
            End Get
            Set(ByVal Value As String)
                myTrackID = Value
            End Set
        End Property

    End Class
    ''' <summary>
    ''' CBulletinBoardBoxのリスト
    ''' </summary>
    <System.Xml.Serialization.XmlType( _
           Namespace:="DataObjectV32.Device.Box")> _
    Public Class CBulletinBoardBoxList
        Inherits CollectionBase

        ''' <summary>
        ''' Casts from the untyped inner list; an index outside 0..Count-1 throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the index where the entry was placed, which equals the old Count. Duplicates are
        ''' accepted, but CollectionBase's default validation rejects Nothing with
        ''' ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CBoxInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Contains, IndexOf and Remove rely on Object.Equals, which CBoxInfo does not override, so
        ''' they find only the same instance and never a value-equal entry such as one returned by
        ''' Copy.
        ''' </summary>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' コレクションのコピーを返す
        ''' </summary>
        Public Function Copy() As CBulletinBoardBoxList
            ' Each entry is cloned with CBoxInfo.Copy, giving an independent list in the same
            ' order.
            Dim Cln As New CBulletinBoardBoxList
            For i As Integer = 0 To Me.Count - 1
                Cln.Add(Me.Item(i).Copy)
            Next
            Return Cln
        End Function

        ''' <summary>
        ''' 値が同じかを返す
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBulletinBoardBoxList) As Boolean
            ' Nothing or a different Count is unequal. Otherwise entries at the same index are
            ' compared with CBoxInfo.Equals, so order matters.
            If objInfo Is Nothing = True Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function
    End Class
    ''' <summary>
    ''' CRelayBoxのリスト
    ''' </summary>
    <System.Xml.Serialization.XmlType( _
           Namespace:="DataObjectV32.Device.Box")> _
    Public Class CRelayBoxList
        Inherits CollectionBase

        ''' <summary>
        ''' Has the same members and the same CBoxInfo element type as CBulletinBoardBoxList. Only
        ''' the class, and so the XML type name, differs, which keeps relay lists and bulletin-board
        ''' lists apart in serialized data.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CBoxInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Matches by reference, as in CBulletinBoardBoxList, because CBoxInfo does not override
        ''' Object.Equals.
        ''' </summary>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' コレクションのコピーを返す
        ''' </summary>
        Public Function Copy() As CRelayBoxList
            ' Copies element by element with CBoxInfo.Copy, so the result shares no entries with
            ' this list.
            Dim Cln As New CRelayBoxList
            For i As Integer = 0 To Me.Count - 1
                Cln.Add(Me.Item(i).Copy)
            Next
            Return Cln
        End Function

        ''' <summary>
        ''' 値が同じかを返す
        ''' </summary>
        Public Function Equals(ByVal objInfo As CRelayBoxList) As Boolean
            ' Order-sensitive, like CBulletinBoardBoxList.Equals: same Count, then pairwise
            ' comparison by index.
            If objInfo Is Nothing = True Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function

    End Class
    ''' <summary>
    ''' BOX登録に必要なカテゴリー、BOXタイプ、属性情報
    ''' </summary>
    <System.Xml.Serialization.XmlType( _
           Namespace:="DataObjectV32.Device.Box")> _
    Public Class CBoxAttribute


        ''' <summary>
        ''' Attribute codes stored in CBoxAttribute.Attribute. Equals compares them as exact text,
        ''' so the stored spelling must match these constants.
        ''' </summary>
        Public Const Attribute_Private As String = "Private"       '管理者：専用
        Public Const Attribute_Public As String = "Public"         '公開
        Public Const Attribute_PrivateAndPublic As String = "PrivateAndPublic"  '管理者：専用/公開(P&P)
        Public Const Attribute_AllAttribute As String = "AllAttribute"   'すべての属性が設定可能(Group APW)
        Public Const Attribute_Group As String = "Group"            'Group & Public
        Public Const Attribute_GroupAndPublic As String = "GroupAndPublic"   'Group & Public
        Public Const Attribute_GroupAndPrivate As String = "GroupAndPrivate"  'Group & Private

        ''' <summary>
        ''' BoxType codes. By name, the three values correspond to the Relay, User and BulletinBoard
        ''' settings held by CBoxConfiguration.
        ''' </summary>
        Public Const BoxType_User As String = "User"
        Public Const BoxType_Relay As String = "Relay"
        Public Const BoxType_BulletinBoard As String = "BulletinBoard"


        '--------------------------------------------------
        ' コンストラクタ
        '--------------------------------------------------
        Public Sub New()
            ' A new attribute defaults to the "Functional" category, a User box and the Public
            ' attribute; these are also the values kept when the XML omits those elements.
            myCategory = "Functional"
            myBoxType = BoxType_User
            myAttribute = Attribute_Public
        End Sub
        ''' <summary>
        ''' All three fields are strings, so plain assignment produces an independent copy.
        ''' </summary>
        Public Function Copy() As CBoxAttribute
            Dim cln As New CBoxAttribute
            With cln
                .Category = Me.Category
                .BoxType = Me.BoxType
                .Attribute = Me.Attribute
            End With
            Return cln
        End Function

        ''' <summary>
        ''' Compares Category, BoxType and Attribute as ordinal text; the argument must not be
        ''' Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBoxAttribute) As Boolean
            With objInfo
                If Me.Category.Equals(objInfo.Category) = False Then Return False
                If Me.BoxType.Equals(objInfo.BoxType) = False Then Return False
                If Me.Attribute.Equals(objInfo.Attribute) = False Then Return False
            End With
            Return True
        End Function

        Private myCategory As String
        Private myBoxType As String
        Private myAttribute As String
        Public Property Category() As String
            Get
                Return myCategory
            End Get
            Set(ByVal Value As String)
                myCategory = Value
            End Set
        End Property
        Public Property BoxType() As String
            Get
                Return myBoxType
            End Get
            Set(ByVal Value As String)
                myBoxType = Value
            End Set
        End Property
        Public Property Attribute() As String
            Get
                Return myAttribute
            End Get
            Set(ByVal Value As String)
                myAttribute = Value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' BOX登録に必要な属性情報
    ''' BOX名・カテゴリー、BOXタイプ、属性情報
    ''' </summary>
    <System.Xml.Serialization.XmlType( _
           Namespace:="DataObjectV32.Device.Box")> _
    Public Class CCommonBoxInf
        '--------------------------------------------------
        ' コンストラクタ
        '--------------------------------------------------

        Public Sub New()
            ' BoxAttribute is created here so that Copy and Equals can call into it on any new
            ' instance.
            myBoxName = ""
            myBoxAttribute = New CBoxAttribute
        End Sub
        Public Function Copy() As CCommonBoxInf
            Dim cln As New CCommonBoxInf
            With cln
                .BoxName = Me.BoxName
                ' The attribute is cloned through CBoxAttribute.Copy so that the two objects do
                ' not share it.
                .BoxAttribute = Me.BoxAttribute.Copy
            End With
            Return cln
        End Function
        Public Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean
            With objInfo
                If Me.BoxName.Equals(objInfo.BoxName) = False Then Return False
                If Me.BoxAttribute.Equals(objInfo.BoxAttribute) = False Then Return False
            End With
            Return True
        End Function


        Private myBoxName As String
        Private myBoxAttribute As CBoxAttribute
        Public Property BoxName() As String
            Get
                Return myBoxName
            End Get
            Set(ByVal Value As String)
                myBoxName = Value
            End Set
        End Property
        Public Property BoxAttribute() As CBoxAttribute
            Get
                Return myBoxAttribute
            End Get
            Set(ByVal Value As CBoxAttribute)
                myBoxAttribute = Value
            End Set
        End Property
    End Class



    ''' <summary>
    ''' 作成者、作成日時が共有なオブジェクト
    ''' </summary>
    <System.Xml.Serialization.XmlType( _
          Namespace:="DataObjectV32.Device.Box")> _
          Public Class CCreateInf
        '--------------------------------------------------
        ' コンストラクタ
        '--------------------------------------------------
        Public Sub New()
            ' Time starts as a new CCommonTime because Copy and Equals call its Copy and Equals.
            myUserName = ""
            myCreatorName = ""
            myTime = New CCommonTime
        End Sub
        Public Function Copy() As CCreateInf
            Dim cln As New CCreateInf
            With cln
                .UserName = Me.UserName
                .CreatorName = Me.CreatorName
                ' The creation time is duplicated through CCommonTime.Copy rather than shared with
                ' the clone.
                .Time = Me.Time.Copy
            End With
            Return cln
        End Function
        Public Function Equals(ByVal objInfo As CCreateInf) As Boolean
            With objInfo
                If Me.UserName.Equals(objInfo.UserName) = False Then Return False
                If Me.CreatorName.Equals(objInfo.CreatorName) = False Then Return False
                If Me.Time.Equals(objInfo.Time) = False Then Return False
            End With
            Return True
        End Function

        Private myUserName As String
        Private myCreatorName As String
        Private myTime As CCommonTime
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property
        Public Property CreatorName() As String
            Get
                Return myCreatorName
            End Get
            Set(ByVal Value As String)
                myCreatorName = Value
            End Set
        End Property
        Public Property Time() As CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal Value As CCommonTime)
                myTime = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' BOXの設定概要
    ''' </summary>
    <System.Xml.Serialization.XmlType( _
       Namespace:="DataObjectV32.Device.Box")> _
    Public Class CBoxConfiguration
        '-----------------------------------------
        ' コンストラクタ
        '-----------------------------------------
        Public Sub New()
            ' All three settings exist from construction, because Copy and Equals touch each of
            ' them without checks.
            myRelay = New CBoxConfigurationSetting
            myUser = New CBoxConfigurationSetting
            myBulletinBoard = New CBoxConfigurationSetting
        End Sub

        Public Function Copy() As CBoxConfiguration
            Dim cln As New CBoxConfiguration
            With cln
                .Relay = Me.Relay.Copy
                .User = Me.User.Copy
                .BulletinBoard = Me.BulletinBoard.Copy
            End With
            Return cln
        End Function

        ''' <summary>
        ''' Compares Relay, then User, then BulletinBoard, each by CBoxConfigurationSetting.Equals
        ''' on its two count strings.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBoxConfiguration) As Boolean
            With objInfo
                If Me.Relay.Equals(objInfo.Relay) = False Then Return False
                If Me.User.Equals(objInfo.User) = False Then Return False
                If Me.BulletinBoard.Equals(objInfo.BulletinBoard) = False Then Return False
            End With
            Return True
        End Function


        Private myRelay As CBoxConfigurationSetting
        Private myUser As CBoxConfigurationSetting
        Private myBulletinBoard As CBoxConfigurationSetting

        Public Property Relay() As CBoxConfigurationSetting
            Get
                Return myRelay
            End Get
            Set(ByVal Value As CBoxConfigurationSetting)
                myRelay = Value
            End Set
        End Property
        Public Property User() As CBoxConfigurationSetting
            Get
                Return myUser
            End Get
            Set(ByVal Value As CBoxConfigurationSetting)
                myUser = Value
            End Set
        End Property
        Public Property BulletinBoard() As CBoxConfigurationSetting
            Get
                Return myBulletinBoard
            End Get
            Set(ByVal Value As CBoxConfigurationSetting)
                myBulletinBoard = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' BOXの設定概要詳細
    ''' </summary>
    <System.Xml.Serialization.XmlType( _
   Namespace:="DataObjectV32.Device.Box")> _
    Public Class CBoxConfigurationSetting
        ' ------------------------------------------
        ' コンストラクタ
        '  -----------------------------------------
        Public Sub New()
            ' Counts are kept as text and start as "". Equals compares them as strings, so "5" and
            ' "05" are different.
            myNumberOfBox = ""
            myMaxNumberOfBox = ""
        End Sub
        Public Function Copy() As CBoxConfigurationSetting
            Dim cln As New CBoxConfigurationSetting
            With cln
                .NumberOfBox = Me.NumberOfBox
                .MaxNumberOfBox = Me.MaxNumberOfBox
            End With
            Return cln
        End Function

        Public Function Equals(ByVal objInfo As CBoxConfigurationSetting) As Boolean
            With objInfo
                If Me.NumberOfBox.Equals(objInfo.NumberOfBox) = False Then Return False
                If Me.MaxNumberOfBox.Equals(objInfo.MaxNumberOfBox) = False Then Return False
            End With
            Return True
        End Function

        Private myNumberOfBox As String
        Private myMaxNumberOfBox As String

        Public Property NumberOfBox() As String
            Get
                Return myNumberOfBox
            End Get
            Set(ByVal Value As String)
                myNumberOfBox = Value
            End Set
        End Property
        Public Property MaxNumberOfBox() As String
            Get
                Return myMaxNumberOfBox
            End Get
            Set(ByVal Value As String)
                myMaxNumberOfBox = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' BOX設定の rootノード
    ''' BoxSystemDocument.xml
    ''' BoxDocument.xml
    ''' </summary>
    <System.Xml.Serialization.XmlType( _
    Namespace:="DataObjectV32.Device.Box")> _
    Public Class CBoxConfigurationInfo

        '-----------------------------------------
        ' コンストラクタ
        '----------------------------------------
        Public Sub New()
            ' Both halves are created here so that Copy and Equals can call into them; the system
            ' part relies on CSystemBoxConfiguration's own Copy and Equals.
            mySystemBoxConfiguration = New CSystemBoxConfiguration
            myBoxConfiguration = New CBoxConfiguration
        End Sub

        ''' <summary>
        ''' Deep copy of the whole tree: each half is cloned by its own Copy, down to the per-type
        ''' count settings.
        ''' </summary>
        Public Function Copy() As CBoxConfigurationInfo
            Dim cln As New CBoxConfigurationInfo
            With cln
                .SystemBoxConfiguration = Me.SystemBoxConfiguration.Copy
                .BoxConfiguration = Me.BoxConfiguration.Copy
            End With
            Return cln
        End Function

        ''' <summary>
        ''' Equal only when both the system part and the box configuration compare equal; the system
        ''' part is checked first, and the argument must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBoxConfigurationInfo) As Boolean
            With objInfo
                If Me.SystemBoxConfiguration.Equals(objInfo.SystemBoxConfiguration) = False Then Return False
                If Me.BoxConfiguration.Equals(objInfo.BoxConfiguration) = False Then Return False
            End With
            Return True
        End Function


        Private mySystemBoxConfiguration As CSystemBoxConfiguration
        Private myBoxConfiguration As CBoxConfiguration

        Public Property SystemBoxConfiguration() As CSystemBoxConfiguration
            Get
                Return mySystemBoxConfiguration
            End Get
            Set(ByVal Value As CSystemBoxConfiguration)
                mySystemBoxConfiguration = Value
            End Set
        End Property
        Public Property BoxConfiguration() As CBoxConfiguration
            Get
                Return myBoxConfiguration
            End Get
            Set(ByVal Value As CBoxConfiguration)
                myBoxConfiguration = Value
            End Set
        End Property
    End Class

End Namespace
