' Describes how network fax is set up. TypeInfo names the fax type ("SipFax", "IPAddressFax" or
' "None"), SipFax holds a CSipFax object, and CompressMono names a mode ("Mh", "Mr" or "Mmr").
' XmlSerializer handles the three read/write properties, while the three read-only Is… properties
' are marked XmlIgnore and only test TypeInfo against the type constants. The constructor sets
' "None", a new CSipFax and "Mh". Copy copies the two texts and takes the CSipFax from its own
' Copy, and Equals compares the three members in that same order. The setters validate nothing, so
' callers decide which constant to store.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    ' ************************************************************************************************
    ''' <summary>
    ''' ネットワークFAXの設定
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ' ************************************************************************************************
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CNetworkFaxSetting

#Region "フィールド定義"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
        ' * メンバーフィールド ：  Private myTypeInfo As String
        ' *******************************************************************************************
        ' <summary>ファクスタイプ情報</summary>
        Private myTypeInfo As String

        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
        ' * メンバーフィールド ：  Private mySipFax As CSipFax 
        ' *******************************************************************************************
        ' <summary>SIPFAX情報</summary>
        Private mySipFax As CSipFax

        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
        ' * メンバーフィールド ：  Private myCompressMono As String
        ' *******************************************************************************************
        ' <summary>MH/MR/MMR</summary>
        Private myCompressMono As String

#End Region

#Region "定数定義"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
        ' * 定数(1) ： CompressMono_Mh
        ' *******************************************************************************************
        ' <summary>MH</summary>
        Public Const CompressMono_Mh As String = "Mh"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
        ' * 定数(2) ： CompressMono_Mr
        ' *******************************************************************************************
        ' <summary>MR</summary>
        Public Const CompressMono_Mr As String = "Mr"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
        ' * 定数(3) ： CompressMono_Mmr
        ' *******************************************************************************************
        ' <summary>MMR</summary>
        Public Const CompressMono_Mmr As String = "Mmr"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
        ' * 定数(4) ：  Const TypeInfo_SipFax As String = "SipFax"
        ' *******************************************************************************************
        Public Const TypeInfo_SipFax As String = "SipFax"
        ' *******************************************************************************************
        ' * クラス名      ：DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting 
        ' * 定数(5) ：  Const TypeInfo_IPAddressFax As String = "IPAddressFax"
        ' *******************************************************************************************
        Public Const TypeInfo_IPAddressFax As String = "IPAddressFax"
        ' *******************************************************************************************
        ' * クラス名      ：DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting 
        ' * 定数(6) ：  Const TypeInfo_None As String = "None"
        ' *******************************************************************************************
        Public Const TypeInfo_None As String = "None"

#End Region

#Region "プロパティ定義"
        ' *******************************************************************************************
        ' * クラス名      ：DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
        ' * プロパティ名    ：  TypeInfo
        ' * [機能]       ： ファクスタイプ情報にアクセスします。
        ' * [備考]       ： 
        ' *******************************************************************************************
        Public Property TypeInfo() As String
            Set(ByVal Value As String)
                ' Any string is accepted, including Nothing or text matching none of the TypeInfo_
                ' constants; in that case all three Is… properties return False.
                Me.myTypeInfo = Value
            End Set
            Get
                Return Me.myTypeInfo
            End Get
        End Property

        ' *******************************************************************************************
        ' * クラス名      ：DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
        ' * プロパティ名    ：  SipFax
        ' * [機能]       ： SIPFAX情報にアクセスします。
        ' * [備考]       ：  
        ' *******************************************************************************************
        Public Property SipFax() As CSipFax
            Set(ByVal Value As CSipFax)
                ' The reference is kept as given, so the caller and this object share one CSipFax.
                ' A Nothing stored here makes Copy and Equals raise NullReferenceException when
                ' they reach SipFax.
                Me.mySipFax = Value
            End Set
            Get
                Return Me.mySipFax
            End Get
        End Property

        ' *******************************************************************************************
        ' * クラス名      ：DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
        ' * プロパティ名    ：  CompressMono
        ' * [機能]       ：  MH/MR/MMRにアクセスします。
        ' * [備考]       ： 
        ' *******************************************************************************************
        Public Property CompressMono() As String
            Set(ByVal Value As String)
                ' Like TypeInfo, this accepts any text; nothing ties it to CompressMono_Mh,
                ' CompressMono_Mr or CompressMono_Mmr.
                Me.myCompressMono = Value
            End Set
            Get
                Return Me.myCompressMono
            End Get
        End Property

#Region "FaxType プロパティ"

#Region "IsFaxTypeSipFax プロパティ"

        ' *******************************************************************************************
        ' * クラス名      ：DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
        ' * プロパティ(1)名：IsFaxTypeSipFax 
        ' * [機能]       ：IsFaxTypeSipFax にアクセスします.
        ' * [備考]       ：
        ' *******************************************************************************************
        <XmlIgnore()> Public ReadOnly Property IsFaxTypeSipFax() As Boolean
            Get
                ' This uses VB's = string comparison, which treats Nothing as an empty string, so
                ' a Nothing TypeInfo gives False here instead of an exception. Whether case
                ' matters follows the Option Compare setting in effect.
                If Me.myTypeInfo = TypeInfo_SipFax Then
                    Return True
                End If
                Return False
            End Get
        End Property
#End Region

#Region "IsFaxTypeIPAddressFax プロパティ"

        ' *******************************************************************************************
        ' * クラス名       ：DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
        ' * プロパティ(2)名：IsFaxTypeIPAddressFax 
        ' * [機能]       ：IsFaxTypeIPAddressFax にアクセスします.
        ' * [備考]       ：
        ' *******************************************************************************************
        <XmlIgnore()> Public ReadOnly Property IsFaxTypeIPAddressFax() As Boolean
            Get
                ' The three type constants all differ from each other, so at most one of the three
                ' Is… properties is True at a time. For example, TypeInfo "IPAddressFax" makes
                ' only this one True.
                If Me.myTypeInfo = TypeInfo_IPAddressFax Then
                    Return True
                End If
                Return False
            End Get
        End Property
#End Region

#Region " IsFaxTypeNone プロパティ"

        ' *******************************************************************************************
        ' * クラス名      ：DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
        ' * プロパティ(3)名：IsFaxTypeNone 
        ' * [機能]       ：IsFaxTypeNone にアクセスします.
        ' * [備考]       ：
        ' *******************************************************************************************
        <XmlIgnore()> Public ReadOnly Property IsFaxTypeNone() As Boolean
            Get
                ' "None" is the constructor's default, so this is True for a new instance until
                ' TypeInfo is set to something else.
                If Me.myTypeInfo = TypeInfo_None Then
                    Return True
                End If
                Return False
            End Get
        End Property
#End Region

#End Region

#End Region

#Region "コンストラクター"
        ' *******************************************************************************************
        ' * クラス名      ：DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
        ' * コンストラクタ(1)：Public Sub New()
        ' * [機能]     : プロパティの初期化します。
        ' * [戻り値]    ： なし
        ' * [備考]      ：　なし　
        ' *******************************************************************************************
        Public Sub New()
            ' XmlSerializer also builds instances through this constructor, so a document that
            ' lacks any of the three elements leaves that member at these defaults.
            Me.myTypeInfo = TypeInfo_None
            ' Creating the CSipFax here keeps SipFax non-Nothing from the start, which Copy and
            ' Equals depend on.
            Me.mySipFax = New CSipFax()
            Me.myCompressMono = CompressMono_Mh

        End Sub

#End Region

#Region "コピー関数"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
        ' * 関数(1)名   ：   Public Function Copy() As CNetworkFaxSettingを作ります.
        ' * [機能]     ： 入力された値が送出します。 
        ' * [戻り値]    ： CNetworkFaxSetting
        ' * [備考]      ： なし
        ' *******************************************************************************************
        Public Function Copy() As CNetworkFaxSetting
            ' All of the constructor's defaults are overwritten by the next three assignments.
            Dim objInfo As New CNetworkFaxSetting

            With objInfo
                .TypeInfo = Me.TypeInfo
                ' SipFax goes through CSipFax.Copy rather than sharing this instance's reference.
                ' The two strings can be shared because .NET strings are immutable.
                .SipFax = Me.SipFax.Copy
                .CompressMono = Me.CompressMono
            End With
            Return objInfo
        End Function

#End Region

#Region "Equalsファンクション"
        ' *******************************************************************************************
        ' * クラス名      : DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
        ' * 関数(1)名   ： Public Function Equals(ByVal objInfo As CNetworkFaxSetting) As Boolean であります.
        ' * [機能]      :引数のデータオブジェクトの値が等しいかどうかを判断します。　
        ' * [戻り値]    ：True:等しい、False:異なる
        ' * [備考]      ： 
        ' *******************************************************************************************
        Public Function Equals(ByVal objInfo As CNetworkFaxSetting) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "SipFax" and "sipfax" differ
                ' here. Both this instance's TypeInfo and objInfo must be non-Nothing.
                If Not Me.TypeInfo.Equals(.TypeInfo) Then
                    Return False
                End If
                ' SipFax is compared whatever TypeInfo holds, so two objects of type "None" still
                ' differ if CSipFax.Equals reports their CSipFax values as different.
                If Not Me.SipFax.Equals(.SipFax) Then
                    Return False
                End If
                ' Reached only after TypeInfo and SipFax matched. As with TypeInfo, the comparison
                ' is ordinal, and this instance's value must not be Nothing.
                If Not Me.CompressMono.Equals(.CompressMono) Then
                    Return False
                End If

            End With
            ' Reached only when all three members matched.
            Return True

        End Function
#End Region

    End Class
End Namespace
