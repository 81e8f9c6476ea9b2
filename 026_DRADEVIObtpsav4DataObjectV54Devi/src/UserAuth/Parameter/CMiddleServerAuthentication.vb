' Models middle server authentication data for panel registration: a titled entry with an
' extension setting, and a control description made of six string attributes plus nine nested
' input-control objects. Both classes are placed in the XML namespace
' DataObjectV54.Device.UserAuth.Parameter when serialized. The constructors give every field a
' value that is not Nothing, and Copy and Equals rely on that. Copy duplicates each nested object
' through its own Copy. Equals compares fields in a fixed order and returns False at the first
' difference.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' ミドルサーバー認証情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV54.Device.UserAuth.Parameter")> _
    Public Class CMiddleServerAuthentication
        Private myTitle As String                       ''/PanelRegistration/MiddleServerAuthentication/@Title
        ''' <summary>
        ''' Never Nothing after construction, because the constructor creates a CExtensionSetting;
        ''' Copy and Equals call its members directly.
        ''' </summary>
        Private myExtensionSetting As CExtensionSetting ''/PanelRegistration/MiddleServerAuthentication/ExtensionSetting

        ''' <summary>
        ''' Property:タイトル
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Title() As String
            Get
                Return myTitle
            End Get
            Set(ByVal value As String)
                ' The setter accepts Nothing, but Equals calls Title.Equals on this side, so a
                ' Nothing title must be replaced before comparing.
                myTitle = value
            End Set
        End Property

        ''' <summary>
        ''' Property:ExtensionSetting情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ExtensionSetting() As CExtensionSetting
            Get
                Return myExtensionSetting
            End Get
            Set(ByVal value As CExtensionSetting)
                ' The object is stored as given, so the caller and this instance share it
                ' afterwards. Assigning Nothing leaves Copy and Equals without the instance they
                ' call into.
                myExtensionSetting = value
            End Set
        End Property

        ''' <summary>
        ''' コントラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myTitle = ""
            ' Creating the extension setting here means a freshly constructed object can be copied
            ' or compared at once.
            myExtensionSetting = New CExtensionSetting
        End Sub

        ''' <summary>
        ''' インスタンスのコピーを生成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMiddleServerAuthentication
            Dim local As New CMiddleServerAuthentication

            With local
                .Title = Me.Title
                ' The title string is shared, which is enough since strings are immutable.
                ' ExtensionSetting is rebuilt through its own Copy, so the result does not hold
                ' the original's object.
                .ExtensionSetting = Me.ExtensionSetting.Copy
            End With

            Return local
        End Function

        ''' <summary>
        ''' 同一性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CMiddleServerAuthentication) As Boolean
            With objInfo
                ' objInfo must not be Nothing. Title is compared first, ordinal and
                ' case-sensitive. The outcome for the nested part is whatever
                ' CExtensionSetting.Equals returns.
                If Not Me.Title.Equals(.Title) Then Return False
                If Not Me.ExtensionSetting.Equals(.ExtensionSetting) Then Return False

                Return True
            End With
        End Function

    End Class

    ''' <summary>
    ''' ミドルサーバーコントロール
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV54.Device.UserAuth.Parameter")> _
    Public Class CMiddleServerControl
        ''' <summary>
        ''' The six attribute strings all start empty in the constructor and are compared exactly by
        ''' Equals.
        ''' </summary>
        Private myName As String            ''/PanelRegistration/MiddleServerAuthentication/MiddleServerControl/@Name
        Private myCustomName As String      ''/PanelRegistration/MiddleServerAuthentication/MiddleServerControl/@CustomName
        Private myMessage As String         ''/PanelRegistration/MiddleServerAuthentication/MiddleServerControl/@Message
        Private myId As String              ''/PanelRegistration/MiddleServerAuthentication/MiddleServerControl/@Id
        Private myEditType As String        ''/PanelRegistration/MiddleServerAuthentication/MiddleServerControl/@EditType
        Private myType As String            ''/PanelRegistration/MiddleServerAuthentication/MiddleServerControl/@Type

        ''' <summary>
        ''' StringControl is typed CStringInputControl, while LayerStringControl and
        ''' SearchStringControl below use the different type CStringControl.
        ''' </summary>
        Private myStringControl As CStringInputControl                          '/PanelRegistration/MiddleServerAuthentication/MiddleServerControl/StringInputControl
        Private myNumericControl As CNumericControl                             '/PanelRegistration/MiddleServerAuthentication/MiddleServerControl/NumericControl
        Private myToggleControl As CToggleControl                               '/PanelRegistration/MiddleServerAuthentication/MiddleServerControl/ToggleControl
        Private myDateAndTimeControl As CDateAndTimeControl                     '/PanelRegistration/MiddleServerAuthentication/MiddleServerControl/DateAndTimeControl
        Private myTextControl As CTextControl                                   '/PanelRegistration/MiddleServerAuthentication/MiddleServerControl/TextControl
        Private myStaticSelectionControl As CStaticSelectionControl             '/PanelRegistration/MiddleServerAuthentication/MiddleServerControl/StaticSelectionControl
        Private myStaticMultipleSelectionControl As CStaticMultipleSelectionControl '/PanelRegistration/MiddleServerAuthentication/MiddleServerControl/StaticMultipleSelectionControl
        Private myLayerStringControl As CStringControl                          '/PanelRegistration/MiddleServerAuthentication/MiddleServerControl/LayerStringControl
        ''' <summary>
        ''' The layer and search controls share a type but are created as separate instances, so
        ''' changing one does not change the other unless a caller assigns the same object to both.
        ''' </summary>
        Private mySearchStringControl As CStringControl                          '/PanelRegistration/MiddleServerAuthentication/MiddleServerControl/SearchStringControl

        ''' <summary>
        ''' コントラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every string is set to empty and every control to a new instance, so a new object is
            ' fully populated. Copy and Equals depend on this, because they call Copy and Equals
            ' on each member without null checks.
            myName = ""
            myCustomName = ""
            myMessage = ""
            myId = ""
            myEditType = ""
            myType = ""
            myStringControl = New CStringInputControl
            myNumericControl = New CNumericControl
            myToggleControl = New CToggleControl
            myDateAndTimeControl = New CDateAndTimeControl
            myTextControl = New CTextControl
            myStaticSelectionControl = New CStaticSelectionControl
            myStaticMultipleSelectionControl = New CStaticMultipleSelectionControl
            myLayerStringControl = New CStringControl
            mySearchStringControl = New CStringControl
        End Sub

        ''' <summary>
        ''' インスタンスのコピーを生成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMiddleServerControl
            ' The new instance already has controls built by its constructor; each is then
            ' replaced by a copy taken from this object, and the constructor-made controls are
            ' dropped.
            Dim local As New CMiddleServerControl

            With local
                .Name = Me.Name
                .CustomName = Me.CustomName
                .Message = Me.Message
                .Id = Me.Id
                .EditType = Me.EditType
                .Type = Me.Type

                ' Each nested control is duplicated by its own class's Copy, so the result holds
                ' its own control objects rather than references to this instance's.
                .StringControl = Me.StringControl.Copy
                .NumericControl = Me.NumericControl.Copy
                .ToggleControl = Me.ToggleControl.Copy
                .DateAndTimeControl = Me.DateAndTimeControl.Copy
                .TextControl = Me.TextControl.Copy
                .StaticSelectionControl = Me.StaticSelectionControl.Copy
                .StaticMultipleSelectionControl = Me.StaticMultipleSelectionControl.Copy
                .LayerStringControl = Me.LayerStringControl.Copy
                .SearchStringControl = Me.SearchStringControl.Copy
            End With

            Return local
        End Function

        ''' <summary>
        ''' 同一性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CMiddleServerControl) As Boolean
            With objInfo
                ' Checks the six strings first, then the nine controls, and stops at the first
                ' mismatch. For example, two controls that differ only in Message return False at
                ' the third check, before any control is compared. objInfo must not be Nothing,
                ' and string comparison is case-sensitive.
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.CustomName.Equals(.CustomName) Then Return False
                If Not Me.Message.Equals(.Message) Then Return False
                If Not Me.Id.Equals(.Id) Then Return False
                If Not Me.EditType.Equals(.EditType) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False

                ' Each nested comparison is delegated to that control class's own Equals. Layer
                ' and search controls are compared slot by slot, so swapping them makes the
                ' objects unequal.
                If Not Me.StringControl.Equals(.StringControl) Then Return False
                If Not Me.NumericControl.Equals(.NumericControl) Then Return False
                If Not Me.ToggleControl.Equals(.ToggleControl) Then Return False
                If Not Me.DateAndTimeControl.Equals(.DateAndTimeControl) Then Return False
                If Not Me.TextControl.Equals(.TextControl) Then Return False
                If Not Me.StaticSelectionControl.Equals(.StaticSelectionControl) Then Return False
                If Not Me.StaticMultipleSelectionControl.Equals(.StaticMultipleSelectionControl) Then Return False
                If Not Me.LayerStringControl.Equals(.LayerStringControl) Then Return False
                If Not Me.SearchStringControl.Equals(.SearchStringControl) Then Return False

                Return True
            End With
        End Function


        ''' <summary>
        ''' Property:名前
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>
        ''' Property:カスタム名
        ''' </summary>
        ''' <remarks></remarks>
        Public Property CustomName() As String
            Get
                Return myCustomName
            End Get
            Set(ByVal value As String)
                ' Kept apart from Name, and Equals compares both, so changing either makes two
                ' otherwise equal controls unequal.
                myCustomName = value
            End Set
        End Property

        ''' <summary>
        ''' Property:メッセージ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Message() As String
            Get
                Return myMessage
            End Get
            Set(ByVal value As String)
                myMessage = value
            End Set
        End Property

        ''' <summary>
        ''' Property:ID
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Id() As String
            Get
                Return myId
            End Get
            Set(ByVal value As String)
                ' Id is a plain string compared like the others; nothing here checks that it is
                ' unique among controls.
                myId = value
            End Set
        End Property

        ''' <summary>
        ''' Property:編集タイプ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property EditType() As String
            Get
                Return myEditType
            End Get
            Set(ByVal value As String)
                ' Any text is stored; nothing here limits EditType or Type to a fixed set of
                ' values.
                myEditType = value
            End Set
        End Property

        ''' <summary>
        ''' Property:タイプ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        ''' <summary>
        ''' Property:StringControl情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Property StringControl() As CStringInputControl
            Get
                ' Returns the stored object itself, so changes made through it alter this control
                ' and are seen by Equals.
                Return myStringControl
            End Get
            Set(ByVal value As CStringInputControl)
                ' The object is stored without copying, so the caller and this control share it
                ' afterwards. Assigning Nothing makes the next Copy or Equals call fail on this
                ' member.
                myStringControl = value
            End Set
        End Property

        ''' <summary>
        ''' Property:NumericControl情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Property NumericControl() As CNumericControl
            Get
                Return myNumericControl
            End Get
            Set(ByVal value As CNumericControl)
                myNumericControl = value
            End Set
        End Property

        ''' <summary>
        ''' Property:ToggleControl情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ToggleControl() As CToggleControl
            Get
                Return myToggleControl
            End Get
            Set(ByVal value As CToggleControl)
                myToggleControl = value
            End Set
        End Property

        ''' <summary>
        ''' Property:DateAndTimeControl情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DateAndTimeControl() As CDateAndTimeControl
            Get
                Return myDateAndTimeControl
            End Get
            Set(ByVal value As CDateAndTimeControl)
                myDateAndTimeControl = value
            End Set
        End Property

        ''' <summary>
        ''' Property:TextControl情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Property TextControl() As CTextControl
            Get
                Return myTextControl
            End Get
            Set(ByVal value As CTextControl)
                myTextControl = value
            End Set
        End Property

        ''' <summary>
        ''' Property:StaticSelectionControl情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Property StaticSelectionControl() As CStaticSelectionControl
            Get
                Return myStaticSelectionControl
            End Get
            Set(ByVal value As CStaticSelectionControl)
                myStaticSelectionControl = value
            End Set
        End Property

        ''' <summary>
        ''' Property:StaticMultipleSelectionControl情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Property StaticMultipleSelectionControl() As CStaticMultipleSelectionControl
            Get
                Return myStaticMultipleSelectionControl
            End Get
            Set(ByVal value As CStaticMultipleSelectionControl)
                myStaticMultipleSelectionControl = value
            End Set
        End Property

        ''' <summary>
        ''' Property:LayerStringControl情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Property LayerStringControl() As CStringControl
            Get
                Return myLayerStringControl
            End Get
            Set(ByVal value As CStringControl)
                myLayerStringControl = value
            End Set
        End Property

        ''' <summary>
        ''' Property:SearchStringControl情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SearchStringControl() As CStringControl
            Get
                Return mySearchStringControl
            End Get
            Set(ByVal value As CStringControl)
                ' Like the other control setters, this keeps the reference as given, so assigning
                ' the same object as LayerStringControl makes both slots share one instance.
                mySearchStringControl = value
            End Set
        End Property

    End Class

End Namespace
