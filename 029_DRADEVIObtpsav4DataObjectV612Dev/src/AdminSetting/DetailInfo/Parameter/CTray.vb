' Describes one tray as text fields plus three nested objects (paper size, current level and
' custom paper data), written to XML as a Tray element. Every field starts with a value, so a
' newly built tray has no Nothing member unless a setter assigns one. Copy creates a new tray,
' reuses the immutable strings and takes each nested object from its own Copy. Equals checks the
' same eight members in declaration order and stops at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' トレイクラス
    ''' </summary>
    <XmlType(TypeName:="Tray")> _
    Public Class CTray

        Private myTrayID As String = ""                                         ' トレイID
        Private myType As String = ""                                           'タイプ
        Private myName As String = ""                                           'トレイ名
        ''' <summary>
        ''' The paper size is a CTrayUnitPaperSize, whose own Copy and Equals this class's Copy and
        ''' Equals call.
        ''' </summary>
        Private myPaperSize As CTrayUnitPaperSize = New CTrayUnitPaperSize()    '用紙サイズコード
        Private myWide As String = ""                                           '幅指定機能
        Private myMediaType As String = ""                                      '用紙メディア
        Private myCurrentLevel As CCommonPaperCurrentLevel = New CCommonPaperCurrentLevel '現在残量
        Private myCustomPaperData As CCustomPaperData = New CCustomPaperData    'カスタマイズペーパ－テーブル登録番号

        ''' <summary>
        ''' Names for the Type property's values. Nothing in this class checks Type against them, so
        ''' any string is accepted, copied and compared as is.
        ''' </summary>
        Public Const TrayType_FixedTray As String = "FixedTray"
        Public Const TrayType_UniversalTray As String = "UniversalTray"
        Public Const TrayType_Lct As String = "Lct"
        Public Const TrayType_Lcc As String = "Lcc"
        Public Const TrayType_MultiManual As String = "MultiManual"

        Public Property TrayID() As String
            Get
                Return Me.myTrayID
            End Get
            Set(ByVal value As String)
                Me.myTrayID = value
            End Set
        End Property


        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        Public Property PaperSize() As CTrayUnitPaperSize
            Get
                Return Me.myPaperSize
            End Get
            Set(ByVal value As CTrayUnitPaperSize)
                Me.myPaperSize = value
            End Set
        End Property

        Public Property Wide() As String
            Get
                Return Me.myWide
            End Get
            Set(ByVal value As String)
                Me.myWide = value
            End Set
        End Property

        Public Property MediaType() As String
            Get
                Return Me.myMediaType
            End Get
            Set(ByVal value As String)
                Me.myMediaType = value
            End Set
        End Property

        Public Property CurrentLevel() As CCommonPaperCurrentLevel
            Get
                Return Me.myCurrentLevel
            End Get
            Set(ByVal value As CCommonPaperCurrentLevel)
                Me.myCurrentLevel = value
            End Set
        End Property

        Public Property CustomPaperData() As CCustomPaperData
            Get
                Return Me.myCustomPaperData
            End Get
            Set(ByVal value As CCustomPaperData)
                Me.myCustomPaperData = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' コピーコンストラクタ
        ''' </summary>
        Public Function Copy() As CTray
            ' Nested members are rebuilt through their Copy methods. For PaperSize that gives a
            ' new CTrayUnitPaperSize with a Dimension from CCommonDimension.Copy, so editing the
            ' copy's size code leaves this tray untouched. Each nested member must be non-Nothing
            ' here, or its Copy call throws.
            Dim objCopy As CTray = New CTray()

            With objCopy
                .TrayID = Me.TrayID
                .Type = Me.Type
                .Name = Me.Name
                .PaperSize = Me.PaperSize.Copy()
                .Wide = Me.Wide
                .MediaType = Me.MediaType
                .CurrentLevel = Me.CurrentLevel.Copy
                .CustomPaperData = Me.CustomPaperData.Copy
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTray) As Boolean
            ' objInfo must not be Nothing. String fields compare ordinally and case-sensitively,
            ' and the three object fields use their own Equals overloads. For example, two trays
            ' equal in every string but with size codes "AB" and "ab" fail at PaperSize.
            With objInfo
                If Not Me.TrayID.Equals(.TrayID) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.PaperSize.Equals(.PaperSize) Then Return False
                If Not Me.Wide.Equals(.Wide) Then Return False
                If Not Me.MediaType.Equals(.MediaType) Then Return False
                If Not Me.CurrentLevel.Equals(.CurrentLevel) Then Return False
                If Not Me.CustomPaperData.Equals(.CustomPaperData) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
