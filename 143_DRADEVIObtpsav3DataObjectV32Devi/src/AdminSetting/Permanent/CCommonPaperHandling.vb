' Aggregates shared paper handling settings: six setting strings plus four nested objects for auto
' tray selection, receive printing, output tray priority and bin settings. The constructor builds
' every nested object and sets every string to empty, and Copy and Equals rely on this because
' both touch all ten members without null checks. Copy copies the strings directly and calls each
' nested object's Copy. Equals compares members in declaration order, returns False at the first
' difference, and uses each nested type's own Equals for the composite members.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
<XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> _
Public Class CCommonPaperHandling

#Region "Fields"
    ''' <summary>
    ''' 自動用紙トレイ選択に関する設定をを集約してます
    ''' </summary>
    Private myAutoTraySelect As CAutoTraySelect

    ''' <summary>
    ''' トレイ不一致フラグ
    ''' </summary>
    Private myTrayUnmatch As String

    ''' <summary>
    ''' リスト印刷用紙トレイ
    ''' </summary>
    Private myListPrintTray As String

    ''' <summary>
    ''' 受信印刷設定を集約してます
    ''' </summary>
    Private myReceivePrint As CReceivePrint

    '''<summary>
    '''ジョブ処理分離
    '''</summary>
    Private myJobOffset As String

    ''' <summary>
    ''' コピー中ジョブ制御
    ''' </summary>
    Private myControlPrintJobWhenCopying As String

    ''' <summary>
    ''' 排紙トレイ設定を集約してます
    ''' </summary>
    Private myOutputTrayPriority As COutputTrayPriority

    ''' <summary>
    ''' フィニッシャーワーニング
    ''' </summary>
    Private myFinisherWaring As String

    ''' <summary>
    ''' 印刷ブランク設定
    ''' </summary>
    Private myPrintBlankPage As String

    ''' <summary>
    ''' 排紙ビン設定を集約してます
    ''' </summary>
    Private myBinSetting As CBinSetting
#End Region

#Region "Constructors"

    ''' <summary>
    ''' インスタンス
    ''' </summary>
    Public Sub New()

        'フィールドの初期化 
        Me.myAutoTraySelect = New CAutoTraySelect
        ' Strings start empty rather than Nothing so String.Equals can be called on them in
        ' Equals; a deserialized instance keeps "" for any element the XML omits.
        Me.myTrayUnmatch = ""
        Me.myListPrintTray = ""
        Me.myReceivePrint = New CReceivePrint
        Me.myJobOffset = ""
        Me.myControlPrintJobWhenCopying = ""
        Me.myOutputTrayPriority = New COutputTrayPriority
        Me.myFinisherWaring = ""
        Me.myPrintBlankPage = ""
        ' Each nested object gets a fresh instance, so a new CCommonPaperHandling can be compared
        ' or copied at once.
        Me.myBinSetting = New CBinSetting

    End Sub
#End Region
#Region "Properties"

    ''' <summary>
    ''' 自動用紙トレイ選択に関する設定をを集約してます
    ''' </summary>
    Public Property AutoTraySelect() As CAutoTraySelect
        Get
            Return Me.myAutoTraySelect
        End Get
        Set(ByVal value As CAutoTraySelect)
            Me.myAutoTraySelect = value
        End Set
    End Property
    ''' <summary>
    ''' トレイ不一致フラグ
    ''' </summary>
    Public Property TrayUnmatch() As String
        Get
            Return Me.myTrayUnmatch
        End Get
        Set(ByVal value As String)
            Me.myTrayUnmatch = value
        End Set
    End Property
    ''' <summary>
    ''' リスト印刷用紙トレイ
    ''' </summary>
    Public Property ListPrintTray() As String
        Get
            Return Me.myListPrintTray
        End Get
        Set(ByVal value As String)
            Me.myListPrintTray = value
        End Set
    End Property
    ''' <summary>
    ''' 受信印刷設定を集約してます
    ''' </summary>
    Public Property ReceivePrint() As CReceivePrint
        Get
            Return Me.myReceivePrint
        End Get
        Set(ByVal value As CReceivePrint)
            Me.myReceivePrint = value
        End Set
    End Property

    '''<summary>
    '''ジョブ処理分離
    '''</summary>
    Public Property JobOffset() As String
        Get
            Return Me.myJobOffset
        End Get
        Set(ByVal value As String)
            Me.myJobOffset = value
        End Set
    End Property
    ''' <summary>
    ''' コピー中ジョブ制御
    ''' </summary>
    Public Property ControlPrintJobWhenCopying() As String
        Get
            Return Me.myControlPrintJobWhenCopying
        End Get
        Set(ByVal value As String)
            Me.myControlPrintJobWhenCopying = value
        End Set
    End Property
    ''' <summary>
    ''' 排紙トレイ設定を集約してます
    ''' </summary>
    Public Property OutputTrayPriority() As COutputTrayPriority
        Get
            Return Me.myOutputTrayPriority
        End Get
        Set(ByVal value As COutputTrayPriority)
            Me.myOutputTrayPriority = value
        End Set
    End Property
    ''' <summary>
    ''' フィニッシャーワーニング
    ''' </summary>
    Public Property FinisherWaring() As String
        Get
            ' XmlSerializer uses the property name as the element name, so renaming this or any
            ' other public property changes the XML it reads and writes.
            Return Me.myFinisherWaring
        End Get
        Set(ByVal value As String)
            Me.myFinisherWaring = value
        End Set
    End Property
    ''' <summary>
    ''' 印刷ブランク設定
    ''' </summary>
    Public Property PrintBlankPage() As String
        Get
            Return Me.myPrintBlankPage
        End Get
        Set(ByVal value As String)
            Me.myPrintBlankPage = value
        End Set
    End Property
    ''' <summary>
    ''' 排紙ビン設定を集約してます
    ''' </summary>
    Public Property BinSetting() As CBinSetting
        Get
            Return Me.myBinSetting
        End Get
        Set(ByVal value As CBinSetting)
            Me.myBinSetting = value
        End Set
    End Property

#End Region
#Region "Method"

    ''' <summary>
    ''' CCommonPaperHandling オブジェクトのコピーを作成します
    ''' </summary>
    ''' <returns>コピーされた CCommonPaperHandling オブジェクト</returns>
    Public Function Copy() As CCommonPaperHandling

        ' The new instance already carries default nested objects from its constructor; the
        ' assignments below overwrite every member.
        Dim objCopy As New CCommonPaperHandling

        With objCopy
            ' Each nested member is rebuilt through its own Copy. The strings are shared
            ' references, which is harmless because strings are immutable.
            .AutoTraySelect = Me.AutoTraySelect.Copy()
            .TrayUnmatch = Me.TrayUnmatch
            .ListPrintTray = Me.ListPrintTray
            ' The order of these assignments does not matter, since each reads only from Me and
            ' writes only to the new object.
            .ReceivePrint = Me.ReceivePrint.Copy()
            .JobOffset = Me.JobOffset
            .ControlPrintJobWhenCopying = Me.ControlPrintJobWhenCopying
            .OutputTrayPriority = Me.OutputTrayPriority.Copy()
            .FinisherWaring = Me.FinisherWaring
            .PrintBlankPage = Me.PrintBlankPage
            .BinSetting = Me.BinSetting.Copy()
        End With
        Return objCopy

    End Function
    ''' <summary>
    ''' 指定された CCommonPaperHandling オブジェクトに含まれる値を持つかどうかを判断します
    ''' </summary>
    ''' <param name="objInfo">比較する CCommonPaperHandling オブジェクト</param>
    ''' <returns>含まれる値を設定しており、等しい値の場合に true。それ以外の場合は false</returns>
    ''' <remarks>自己の参照は比較の対象としない</remarks>
    Public Overloads Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean

        With objInfo
            ' objInfo must not be Nothing, because With dereferences it for each member read
            ' below.
            If Not Me.AutoTraySelect.Equals(.AutoTraySelect) Then Return False
            ' The string checks are ordinal and case-sensitive, so "On" against "on" makes the
            ' whole result False.
            If Not Me.TrayUnmatch.Equals(.TrayUnmatch) Then Return False
            If Not Me.ListPrintTray.Equals(.ListPrintTray) Then Return False
            If Not Me.ReceivePrint.Equals(.ReceivePrint) Then Return False
            If Not Me.JobOffset.Equals(.JobOffset) Then Return False
            If Not Me.ControlPrintJobWhenCopying.Equals(.ControlPrintJobWhenCopying) Then Return False
            ' This uses COutputTrayPriority's Equals for a COutputTrayPriority argument, so
            ' whatever that type counts as equal decides this member.
            If Not Me.OutputTrayPriority.Equals(.OutputTrayPriority) Then Return False
            If Not Me.FinisherWaring.Equals(.FinisherWaring) Then Return False
            If Not Me.PrintBlankPage.Equals(.PrintBlankPage) Then Return False
            ' This is the last check; reaching the Return below means all ten members matched.
            If Not Me.BinSetting.Equals(.BinSetting) Then Return False
        End With

        Return True

    End Function

#End Region

End Class
End Namespace
