' Holds the Internet fax section of the permanent admin settings as an XML-serializable object:
' five string settings and three parameter objects, each with an inline default, behind plain
' read/write properties. Copy and Equals cover all eight slots in the same order, sharing the
' strings and delegating the objects to their own Copy and Equals. Two XmlIgnore Boolean
' properties convert the Enable and ContentTypeAddition strings. Enable uses the .NET Boolean text
' "True"/"False", while ContentTypeAddition uses "On"/"Off".
Option Explicit On
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
  ''' <summary>Ifax情報クラス</summary>
  <XmlType(TypeName:="Ifax")> _
  Public Class CPermanentIfax

#Region "Constructors"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
      'なにもしない(プロパティにてインスタンス生成してる為)
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' インスタンスをコピーする関数
    ''' </summary>
    ''' <returns>コピーした象</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CPermanentIfax
      ' Strings are assigned directly since they are immutable. The three object slots go through
      ' their own Copy, which throws NullReferenceException if the source slot was set to Nothing.
      Dim objCopy As New CPermanentIfax
      With objCopy
        .Enable = Me.Enable
        .CharSet = Me.CharSet
        .MaxResolutionSetting = Me.MaxResolutionSetting
        .MdnDsn = Me.MdnDsn.Copy
        .FileSize = Me.FileSize
        .Report = Me.Report.Copy
        .MachineReceptionAbility = Me.MachineReceptionAbility.Copy
        .ContentTypeAddition = Me.ContentTypeAddition
      End With
      Return objCopy
    End Function

    ''' <summary>
    ''' パラメータを比較する関数
    ''' </summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns>比較結果（True：同値、False：非同値）</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
      ' Returns False at the first mismatching slot. Strings compare ordinally and
      ' case-sensitively, so "true" and "True" for Enable count as different. objInfo and every
      ' slot on this instance must be non-Nothing.
      With objInfo
        If Me.Enable.Equals(.Enable) = False Then
          Return False
        ElseIf Me.CharSet.Equals(.CharSet) = False Then
          Return False
        ElseIf Me.MaxResolutionSetting.Equals(.MaxResolutionSetting) = False Then
          Return False
        ElseIf Me.MdnDsn.Equals(.MdnDsn) = False Then
          Return False
        ElseIf Me.FileSize.Equals(.FileSize) = False Then
          Return False
        ElseIf Me.Report.Equals(.Report) = False Then
          Return False
        ElseIf Me.MachineReceptionAbility.Equals(.MachineReceptionAbility) = False Then
          Return False
        ElseIf Me.ContentTypeAddition.Equals(.ContentTypeAddition) = False Then
          Return False
        End If
      End With
      Return True
    End Function

#End Region

#Region "Fields"
    ''' <summary>
    ''' Boolean.FalseString is "False", the same text CStr(False) produces, so IsEnable reads and
    ''' writes this field in one format.
    ''' </summary>
    Private myEnable As String = Boolean.FalseString
    Private myCharSet As String = CharSet_us_ascii
    Private myMaxResolutionSetting As String = MaxResolutionSetting_SuperFine
    Private myMdnDsn As New CMdnDsn
    ''' <summary>
    ''' FileSize is kept as text, and the default "0" is stored as is with no parsing here.
    ''' </summary>
    Private myFileSize As String = "0"
    Private myReport As New CIfaxPermanentReport
    Private myMachineReceptionAbility As New CIfaxModeCapability
    Private myContentTypeAddition As String = COMMON_OFF
#End Region

#Region "Constant"
    ''' <summary>文字コードセットバリエーション：us_ascii</summary>
    Public Const CharSet_us_ascii As String = "us_ascii"
    ''' <summary>文字コードセットバリエーション：iso_2022_jp</summary>
    Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
    ''' <summary>文字コードセットバリエーション：iso_8859_1</summary>
    Public Const CharSet_iso_8859_1 As String = "iso_8859_1"
    ''' <summary>MAX解像度バリエーション：SuperFine</summary>
    Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
    ''' <summary>MAX解像度バリエーション：UltraSuperFine</summary>
    Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"
    ''' <summary>
    ''' Public, like the charset and resolution constants, so callers can set ContentTypeAddition
    ''' directly with the exact spelling IsContentTypeAddition recognizes.
    ''' </summary>
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"
#End Region

    ''' <summary>利用状態のプロパティ</summary>
    Public Property Enable() As String
      Get
        Return myEnable
      End Get
      Set(ByVal value As String)
        myEnable = value
      End Set
    End Property

    ''' <summary>文字コード設定のプロパティ</summary>
    Public Property CharSet() As String
      Get
        Return myCharSet
      End Get
      Set(ByVal value As String)
        myCharSet = value
      End Set
    End Property

    ''' <summary>MAX解像度設定のプロパティ</summary>
    Public Property MaxResolutionSetting() As String
      Get
        Return myMaxResolutionSetting
      End Get
      Set(ByVal value As String)
        myMaxResolutionSetting = value
      End Set
    End Property

    ''' <summary>MDN/DSN設定のプロパティ</summary>
    Public Property MdnDsn() As CMdnDsn
      Get
        Return myMdnDsn
      End Get
      Set(ByVal value As CMdnDsn)
        myMdnDsn = value
      End Set
    End Property

    ''' <summary>ファイルサイズ設定のプロパティ</summary>
    Public Property FileSize() As String
      Get
        Return myFileSize
      End Get
      Set(ByVal value As String)
        myFileSize = value
      End Set
    End Property

    ''' <summary>レポート設定のプロパティ</summary>
    Public Property Report() As CIfaxPermanentReport
      Get
        Return myReport
      End Get
      Set(ByVal value As CIfaxPermanentReport)
        myReport = value
      End Set
    End Property

    ''' <summary>IFax受信機能のプロパティ</summary>
    Public Property MachineReceptionAbility() As CIfaxModeCapability
      Get
        Return myMachineReceptionAbility
      End Get
      Set(ByVal value As CIfaxModeCapability)
        myMachineReceptionAbility = value
      End Set
    End Property

    ''' <summary>ContentTypeの追加のプロパティ</summary>
    Public Property ContentTypeAddition() As String
      Get
        Return myContentTypeAddition
      End Get
      Set(ByVal value As String)
        myContentTypeAddition = value
      End Set
    End Property

#Region "XML Property"

    ''' <summary>利用状態のプロパティ</summary>
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
      Get
        ' CBool parses the text: "True"/"False" in any letter case and numeric strings convert.
        ' Other text, such as "On", throws InvalidCastException, so Enable must hold Boolean or
        ' numeric text before this is read.
        Return CBool(myEnable)
      End Get
      Set(ByVal value As Boolean)
        ' CStr(True) gives "True", so writing through this property always restores the Boolean
        ' text format.
        myEnable = CStr(value)
      End Set
    End Property

    ''' <summary>ContentTypeの追加のプロパティ</summary>
    <XmlIgnore()> _
    Public Property IsContentTypeAddition() As Boolean
      Get
        ' Reading has a side effect: a Nothing or empty field is rewritten to "Off" before the
        ' comparison. After this getter runs, ContentTypeAddition and Equals see "Off" instead of
        ' the empty value.
        If myContentTypeAddition Is Nothing OrElse myContentTypeAddition.Length = 0 Then
          myContentTypeAddition = COMMON_OFF
        End If

        ' Only exactly "On" is True. Any other text is False and is left unchanged.
        If myContentTypeAddition.Equals(COMMON_ON) Then
          Return True
        Else
          Return False
        End If
      End Get
      Set(ByVal value As Boolean)
        If value Then
          myContentTypeAddition = COMMON_ON
        Else
          myContentTypeAddition = COMMON_OFF
        End If
      End Set
    End Property

#End Region

  End Class

End Namespace
