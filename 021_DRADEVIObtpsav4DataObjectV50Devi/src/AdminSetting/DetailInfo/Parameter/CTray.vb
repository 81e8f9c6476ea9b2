' Describes paper trays as XML types. CTray holds a tray's ID, type, name, Wide, media type, paper
' size and current level. CTrayUnitPaperSize holds a size code, a dimension and a feed direction,
' and CTrayCollection keeps an ordered list of trays. Copy and Equals cascade downward: the
' collection calls CTray.Copy and CTray.Equals per entry, and CTray in turn calls the paper size's
' and current level's own Copy and Equals. A copy or comparison of the list therefore reaches
' every nested object.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    '/// <summary>
    '/// <para>Tray クラス定義￥n</para>
    '/// <para>テーブルオブジェクト</para>
    '/// <para>作成日 2006/07/20</para>
    '/// </summary>
    <XmlType("Tray")> _
    Public Class CTray

#Region "Constants"

        '/// <summary> Tray Type 定数（FixedTray） </summary>
        Public Const TrayType_FixedTray As String = "FixedTray"

        '/// <summary> Tray Type 定数（UniversalTray） </summary>
        Public Const TrayType_UniversalTray As String = "UniversalTray"

        '/// <summary> Tray Type 定数（Lct） </summary>
        Public Const TrayType_Lct As String = "Lct"

        '/// <summary> Tray Type 定数（Lcc） </summary>
        Public Const TrayType_Lcc As String = "Lcc"

        '/// <summary> Tray Type 定数（MultiManual） </summary>
        Public Const TrayType_MultiManual As String = "MultiManual"

#End Region

#Region "Constructors"

        '/// <summary>
        '/// コンストラクタ
        '/// </summary>
        Public Sub New()
            ' Every string field starts empty and both nested objects are created, so Copy and
            ' Equals can dereference PaperSize and CurrentLevel on a new tray. XmlSerializer also
            ' needs this public parameterless constructor.
            myTrayID = ""
            myType = ""
            myName = ""
            myPaperSize = New CTrayUnitPaperSize()
            myWide = ""
            myMediaType = ""
            myCurrentLevel = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CCommonPaperCurrentLevel
        End Sub

#End Region

#Region "properties"

        '/// <summary>
        '/// プロパティー(TrayID)
        '/// </summary>
        Public Property TrayID() As String
            Get
                Return myTrayID
            End Get
            Set(ByVal Value As String)
                myTrayID = Value
            End Set
        End Property
        Private myTrayID As String

        '/// <summary>
        '/// プロパティー(Type)
        '/// </summary>
        Public Property Type() As String
            Get
                ' Type is a free string. The TrayType_ constants list known values, but nothing
                ' here checks an assignment against them.
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Private myType As String

        '/// <summary>
        '/// プロパティー(Name)
        '/// </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
        Private myName As String

        '/// <summary>
        '/// プロパティー(PaperSize)
        '/// </summary>
        Public Property PaperSize() As CTrayUnitPaperSize
            Get
                ' The held reference is returned, so a caller that changes the returned paper size
                ' changes this tray directly. Copy builds a separate CTrayUnitPaperSize instead.
                Return myPaperSize
            End Get
            Set(ByVal Value As CTrayUnitPaperSize)
                myPaperSize = Value
            End Set
        End Property
        Private myPaperSize As CTrayUnitPaperSize

        '/// <summary>
        '/// プロパティー(Wide)
        '/// </summary>
        Public Property Wide() As String
            Get
                Return myWide
            End Get
            Set(ByVal Value As String)
                myWide = Value
            End Set
        End Property
        Private myWide As String

        '/// <summary>
        '/// プロパティー(MediaType)
        '/// </summary>
        Public Property MediaType() As String
            Get
                Return myMediaType
            End Get
            Set(ByVal Value As String)
                myMediaType = Value
            End Set
        End Property
        Private myMediaType As String

        '/// <summary>
        '/// プロパティー(CurrentLevel)
        '/// </summary>
        Public Property CurrentLevel() As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CCommonPaperCurrentLevel
            Get
                Return myCurrentLevel
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CCommonPaperCurrentLevel)
                myCurrentLevel = Value
            End Set
        End Property
        ''' <summary>
        ''' The CurrentLevel setter accepts Nothing; after that, Copy and Equals throw when they
        ''' call methods on this field.
        ''' </summary>
        Private myCurrentLevel As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CCommonPaperCurrentLevel

#End Region

#Region "public function"


        Public Overloads Function Copy() As CTray
            Dim myCopyInstance As CTray

            myCopyInstance = New CTray()
            With myCopyInstance
                ' テーブルから取得した順に設定してください
                .TrayID = TrayID
                .Type = Type
                .Name = Name
                ' Nested objects go through their own Copy, while strings are assigned directly
                ' because they are immutable. A Nothing PaperSize or CurrentLevel makes this throw
                ' NullReferenceException.
                .PaperSize = PaperSize.Copy
                .Wide = Wide
                .MediaType = MediaType
                .CurrentLevel = CurrentLevel.Copy
            End With
            Return myCopyInstance
        End Function


        Public Overloads Function Equals(ByVal objInfo As CTray) As Boolean

            ' Checks run in the same order as Copy and stop at the first difference. For example,
            ' two trays differing only in MediaType pass five checks and fail at the sixth. String
            ' checks are ordinal and case-sensitive, and objInfo must not be Nothing.
            With objInfo
                ' テーブルから取得した順に設定してください

                If TrayID.Equals(.TrayID) = False Then Return False
                If Type.Equals(.Type) = False Then Return False
                If Name.Equals(.Name) = False Then Return False
                ' Paper size equality is delegated to CTrayUnitPaperSize.Equals, which checks
                ' SizeCode, Dimension and FeedDirection in turn.
                If PaperSize.Equals(.PaperSize) = False Then Return False
                If Wide.Equals(.Wide) = False Then Return False
                If MediaType.Equals(.MediaType) = False Then Return False
                If CurrentLevel.Equals(.CurrentLevel) = False Then Return False

                Return True
            End With
        End Function

#End Region

    End Class

    '/// <summary>
    '/// <para>CTrayのコンテナクラス定義￥n</para>
    '/// <para>テーブルオブジェクト</para>
    '/// <para>作成日 2006/07/20</para>
    '/// </summary>
    <XmlType("TrayList")> _
    Public Class CTrayCollection
        Inherits CollectionBase

#Region "properties"

        '/// <summary>
        '/// インデックスアクセサ
        '/// </summary>
        Default Public Overloads Property Item(ByVal index As Integer) As CTray
            Get
                ' Casts the stored object back to CTray; indexes outside 0 to Count - 1 throw
                ' ArgumentOutOfRangeException from the inner list.
                Return CType(MyBase.List.Item(index), CTray)
            End Get

            Set(ByVal Value As CTray)
                MyBase.List.Item(index) = Value
            End Set
        End Property

#End Region

#Region "public function"

        '/// <summary>
        '/// 追加
        '/// </summary>
        Public Overloads Function Add(ByVal value As CTray) As Integer
            ' Returns the new tray's position, which equals Count before the call.
            Return MyBase.List.Add(value)
        End Function

        '/// <summary>
        '/// インデックスサーチ
        '/// </summary>
        Public Overloads Function IndexOf(ByVal value As CTray) As Integer
            ' IndexOf, Contains and Remove use Equals(Object), which CTray does not override, so
            ' they match only the same CTray instance. A separate tray with identical fields is
            ' not found.
            Return MyBase.List.IndexOf(value)
        End Function

        '/// <summary>
        '/// 指定インデックスに要素を挿入
        '/// </summary>
        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As CTray)
            MyBase.List.Insert(index, value)
        End Sub

        '/// <summary>
        '/// リストより指定されたオブジェクトを削除
        '/// </summary>
        Public Overloads Sub Remove(ByVal value As CTray)
            MyBase.List.Remove(value)
        End Sub

        '/// <summary>
        '/// 指定の値を含んでいるかのチェック
        '/// </summary>
        Public Overloads Function Contains(ByVal value As CTray) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        Public Overloads Function Copy() As CTrayCollection
            Dim myCopyInstance As CTrayCollection
            Dim i As Integer

            myCopyInstance = New CTrayCollection()
            For i = 0 To Me.Count - 1
                ' Each tray is copied through CTray.Copy in order, so its nested paper size and
                ' level objects also pass through their own Copy methods.
                myCopyInstance.Add(Me.Item(i).Copy)
            Next i

            Return myCopyInstance
        End Function

        Public Overloads Function Equals(ByVal objInfo As CTrayCollection) As Boolean
            Dim i As Integer

            ' A Nothing argument or a different count returns False before any tray is compared,
            ' rather than throwing as CTray.Equals does.
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i = 0 To Me.Count - 1
                ' Trays are compared by position, with the argument's tray as receiver. A list [A,
                ' B] against [B, A] is therefore unequal even though it holds the same trays, and
                ' a Nothing entry in objInfo throws.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next i

            Return True
        End Function

#End Region

    End Class

    '/// <summary>
    '/// <para>TrayPaperSize クラス定義￥n</para>
    '/// <para>テーブルオブジェクト</para>
    '/// <para>作成日 2006/07/20</para>
    '/// </summary>
    <XmlType("PaperSize")> _
    Public Class CTrayUnitPaperSize


#Region "Constructors"

        '/// <summary>
        '/// コンストラクタ
        '/// </summary>
        Public Sub New()
            ' SizeCode and FeedDirection start empty and Dimension is created, so Copy and Equals
            ' can dereference all three on a new instance.
            mySizeCode = ""
            myDimension = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CCommonDimension
            myFeedDirection = ""
        End Sub

#End Region


#Region "properties"

        '/// <summary>
        '/// プロパティー(SizeCode)
        '/// </summary>
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property
        Private mySizeCode As String

        '/// <summary>
        '/// プロパティー(Dimension)
        '/// </summary>
        Public Property Dimension() As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CCommonDimension
            Get
                Return myDimension
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CCommonDimension)
                myDimension = Value
            End Set
        End Property
        Private myDimension As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CCommonDimension

        '/// <summary>
        '/// プロパティー(FeedDirection)
        '/// </summary>
        Public Property FeedDirection() As String
            Get
                Return myFeedDirection
            End Get
            Set(ByVal Value As String)
                myFeedDirection = Value
            End Set
        End Property
        Private myFeedDirection As String

#End Region


#Region "public function"


        Public Overloads Function Copy() As CTrayUnitPaperSize
            Dim myCopyInstance As CTrayUnitPaperSize

            myCopyInstance = New CTrayUnitPaperSize()
            With myCopyInstance
                ' テーブルから取得した順に設定してください
                .SizeCode = SizeCode
                ' Dimension is passed through CCommonDimension.Copy, while the two strings are
                ' assigned directly.
                .Dimension = Dimension.Copy
                .FeedDirection = FeedDirection
            End With
            Return myCopyInstance
        End Function


        Public Overloads Function Equals(ByVal objInfo As CTrayUnitPaperSize) As Boolean

            ' SizeCode and FeedDirection compare ordinally and case-sensitively, and Dimension
            ' goes through CCommonDimension.Equals. Any mismatch returns False at once, and
            ' objInfo must not be Nothing.
            With objInfo
                ' テーブルから取得した順に設定してください

                If SizeCode.Equals(.SizeCode) = False Then Return False
                If Dimension.Equals(.Dimension) = False Then Return False
                If FeedDirection.Equals(.FeedDirection) = False Then Return False

                Return True
            End With
        End Function

#End Region

    End Class
End Namespace
