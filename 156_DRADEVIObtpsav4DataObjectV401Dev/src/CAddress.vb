' Groups a device's address-book data into one serializable object: personal and shared address
' collections, program keys, one configuration object for each of those three, the default
' address-key screen setting, the register-from-history setting and the program page names. Each
' part is created when the object is built, so a new instance is complete and every getter returns
' a usable object. Copy and Equals visit the same nine parts in the same order and hand each part
' to its own Copy or Equals, so a new part has to be added to the fields, a property, Copy and
' Equals together.
Imports System.Xml.Serialization

''' <summary>
''' アドレス帳
''' </summary>
<XmlTypeAttribute(Namespace:="DataObjectV401.Device")> _
Public Class CAddress
           
    '==================================================================================================
    ' nested types
    '==================================================================================================

    '==================================================================================================
    ' member variables
    '   (名前の先頭に "my" をつける、public変数では宣言せず property 経由で使用すること)
    '==================================================================================================
    Private myAbbrCollection As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection
    ''' <summary>
    ''' Each field starts as a new object, so Copy and Equals can call into it without a Nothing
    ''' check unless a setter later assigns Nothing.
    ''' </summary>
    Private myGroupAbbrCollection As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CGroupAbbrCollection
    Private myProgramKeyCollection As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CProgramKeyCollection
    ''' <summary>
    ''' The three configuration fields share the CAddressConfiguration type but are separate
    ''' instances, so changing one never affects the others.
    ''' </summary>
    Private myAbbrConfiguration As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAddressConfiguration
    Private myGroupAbbrConfiguration As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAddressConfiguration
    Private myProgramKeyConfiguration As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAddressConfiguration
    ''' <summary>
    ''' The property name keeps this spelling; XmlSerializer uses property names as element names,
    ''' so renaming it would change the serialized form.
    ''' </summary>
    Private myDefulatAddressSetting As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CDefulatAddressSetting
    Private myCopyConfiguration As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CCopyConfiguration
    Private myProgramPageNameInf As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CProgramPageNameInf

    '==================================================================================================
    ' properties
    '   (member variable には直接アクセスせず property 経由で読み書きすること)
    '==================================================================================================
    ''' <summary>
    ''' 個人用アドレス帳
    ''' </summary>
    Public Property AbbrCollection() As Address.CAbbrCollection
        Get
            ' Returns the live collection, not a copy, so changes made through the result change
            ' this object; use Copy for an independent snapshot.
            Return Me.myAbbrCollection
        End Get
        Set(ByVal Value As Address.CAbbrCollection)
            ' The setter stores the reference as given, so two CAddress objects can end up sharing
            ' one collection, and a Nothing makes Copy and Equals fail.
            Me.myAbbrCollection = Value
        End Set
    End Property
    ''' <summary>
    ''' 共有アドレス帳
    ''' </summary>
    Public Property GroupAbbrCollection() As Address.CGroupAbbrCollection
        Get
            ' As with the personal collection, the caller gets the stored shared collection
            ' itself.
            Return Me.myGroupAbbrCollection
        End Get
        Set(ByVal Value As Address.CGroupAbbrCollection)
            Me.myGroupAbbrCollection = Value
        End Set
    End Property
    ''' <summary>
    ''' プログラムキーの項目群
    ''' </summary>
    Public Property ProgramKeyCollection() As Address.CProgramKeyCollection
        Get
            ' Returns the stored program-key collection by reference.
            Return Me.myProgramKeyCollection
        End Get
        Set(ByVal Value As Address.CProgramKeyCollection)
            Me.myProgramKeyCollection = Value
        End Set
    End Property
    ''' <summary>
    ''' 個人用アドレス帳の設定
    ''' </summary>
    Public Property AbbrConfiguration() As Address.CAddressConfiguration
        Get
            ' Public get and set let XmlSerializer read and replace this configuration during
            ' serialization.
            Return Me.myAbbrConfiguration
        End Get
        Set(ByVal Value As Address.CAddressConfiguration)
            Me.myAbbrConfiguration = Value
        End Set
    End Property
    ''' <summary>
    ''' 共有アドレス帳の設定
    ''' </summary>
    Public Property GroupAbbrConfiguration() As Address.CAddressConfiguration
        Get
            ' Returns the stored shared-address configuration by reference.
            Return Me.myGroupAbbrConfiguration
        End Get
        Set(ByVal Value As Address.CAddressConfiguration)
            Me.myGroupAbbrConfiguration = Value
        End Set
    End Property
    ''' <summary>
    ''' プログラムキーの設定
    ''' </summary>
    Public Property ProgramKeyConfiguration() As Address.CAddressConfiguration
        Get
            ' Returns the stored program-key configuration by reference.
            Return Me.myProgramKeyConfiguration
        End Get
        Set(ByVal Value As Address.CAddressConfiguration)
            Me.myProgramKeyConfiguration = Value
        End Set
    End Property
    ''' <summary>
    ''' 宛先Key操作画面の設定
    ''' </summary>
    Public Property DefulatAddressSetting() As Address.CDefulatAddressSetting
        Get
            ' Returns the stored default address-key setting by reference.
            Return Me.myDefulatAddressSetting
        End Get
        Set(ByVal Value As Address.CDefulatAddressSetting)
            Me.myDefulatAddressSetting = Value
        End Set
    End Property
    ''' <summary>
    ''' 履歴から登録の設定
    ''' </summary>
    Public Property CopyConfiguration() As Address.CCopyConfiguration
        Get
            ' Returns the stored register-from-history setting by reference.
            Return Me.myCopyConfiguration
        End Get
        Set(ByVal Value As Address.CCopyConfiguration)
            Me.myCopyConfiguration = Value
        End Set
    End Property
    ''' <summary>
    ''' プログラムのページ名設定
    ''' </summary>
    Public Property ProgramPageNameInf() As Address.Parameter.CProgramPageNameInf
        Get
            ' Returns the stored page-name information by reference.
            Return Me.myProgramPageNameInf
        End Get
        Set(ByVal Value As Address.Parameter.CProgramPageNameInf)
            Me.myProgramPageNameInf = Value
        End Set
    End Property
  
    '==================================================================================================
    ' methods
    '==================================================================================================
    '--------------------------------------------------------------------------------------------------
    ' constructor / destructor
    '--------------------------------------------------------------------------------------------------


    '--------------------------------------------------------------------------------------------------
    ' public methods
    '--------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' クラスの内容をコピーした、新しいインスタンスを返します。
    ''' </summary>
    ''' <returns>生成したコピー</returns>
    Public Function Copy() As CAddress  'V1.1

        Dim objInfo As CAddress  'V1.1
        ' Starts from a fresh instance, whose default parts are then replaced one by one by copies
        ' of this object's parts.
        objInfo = New CAddress  'V1.1

        With objInfo
            ' Each part produces its own copy, so the result shares a part with this object only
            ' if that part's Copy returns a shared reference; any part set to Nothing raises
            ' NullReferenceException here.
            .AbbrCollection = Me.AbbrCollection.Copy()
            .GroupAbbrCollection = Me.GroupAbbrCollection.Copy()
            .ProgramKeyCollection = Me.ProgramKeyCollection.Copy()
            .AbbrConfiguration = Me.AbbrConfiguration.Copy()
            .GroupAbbrConfiguration = Me.GroupAbbrConfiguration.Copy()
            .ProgramKeyConfiguration = Me.ProgramKeyConfiguration.Copy()
            .DefulatAddressSetting = Me.DefulatAddressSetting.Copy()
            .CopyConfiguration = Me.CopyConfiguration.Copy()
            ' Every part is assigned, so none of the new instance's default objects survive in the
            ' result.
            .ProgramPageNameInf = Me.ProgramPageNameInf.Copy()
        End With

        Return objInfo

    End Function

    ''' <summary>
    ''' クラスの内容を比較します。object.Equals()をオーバーロードします。
    ''' </summary>
#If _RELEASE_VERSION = "Trunk" Then
    ''' <summary>
    ''' Both build branches declare the same signature.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAddress) As Boolean  'V1.1
#Else   '_RELEASE_VERSION = "ArrowsRe1.0"
    Public Overloads Function Equals(ByVal objInfo As CAddress) As Boolean  'V1.1 'V1.2 ADD
#End If
        ' There is no Nothing check here, unlike the list classes: a Nothing argument raises
        ' NullReferenceException at the first member read.
        With objInfo
            ' Stops at the first part that differs; the order changes only how much work is done,
            ' not the result.
            If (Me.AbbrCollection.Equals(.AbbrCollection) = False) Then Return False
            If (Me.GroupAbbrCollection.Equals(.GroupAbbrCollection) = False) Then Return False
            If (Me.ProgramKeyCollection.Equals(.ProgramKeyCollection) = False) Then Return False
            If (Me.AbbrConfiguration.Equals(.AbbrConfiguration) = False) Then Return False
            If (Me.GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) = False) Then Return False
            If (Me.ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) = False) Then Return False
            If (Me.DefulatAddressSetting.Equals(.DefulatAddressSetting) = False) Then Return False
            If (Me.CopyConfiguration.Equals(.CopyConfiguration) = False) Then Return False
            ' The last part checked; all nine must report equal for True.
            If (Me.ProgramPageNameInf.Equals(.ProgramPageNameInf) = False) Then Return False
        End With

        Return True

    End Function

    '--------------------------------------------------------------------------------------------------
    ' protected methods
    '--------------------------------------------------------------------------------------------------

    '--------------------------------------------------------------------------------------------------
    ' private methods
    '--------------------------------------------------------------------------------------------------

    '--------------------------------------------------------------------------------------------------
    ' event handlers
    '--------------------------------------------------------------------------------------------------

End Class
