' Describes one paper tray for XML serialization: plain string fields for ID, kind, name, width
' and media type, plus three nested objects for paper size, remaining level and custom paper data.
' Copy makes a deep copy by assigning the strings and calling Copy on each nested object, so the
' new tray shares no nested instance with the original. Equals checks the members in declaration
' order and returns False at the first difference. It calls into every string field and nested
' object on this instance, so none of them may be Nothing, and the argument must not be Nothing
' either.
Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' The XML type name is set explicitly here, so it does not follow the class name.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Tray")> _
    Public Class CTray

#Region "定数"
        '機構部給紙口種類
        Public Const TrayType_FixedTray As String = "FixedTray"
        ''' <summary>
        ''' These tray-kind strings are public so callers can compare them with Type; nothing in
        ''' this class reads them or checks Type against them.
        ''' </summary>
        Public Const TrayType_UniversalTray As String = "UniversalTray"
        Public Const TrayType_Lct As String = "Lct"
        Public Const TrayType_Lcc As String = "Lcc"
        Public Const TrayType_MultiManual As String = "MultiManual"
#End Region

#Region "メンバー変数"
        '給紙口ID
        Private myTrayID As String = ""
        '種類
        Private myType As String = ""
        '名称
        Private myName As String = ""
        '用紙サイズ
        Private myPaperSize As New CTrayUnitPaperSize
        '用紙幅
        Private myWide As String = ""
        '用紙メディアタイプ
        Private myMediaType As String = ""
        'カセット残量
        Private myCurrentLevel As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CCommonPaperCurrentLevel
        'カスタム情報
        Private myCustomPaperData As New CCustomPaperData
#End Region

#Region "公開プロパティ"
        ''' <summary>
        ''' 給紙口ID
        ''' </summary>
        ''' <value>給紙口ID</value>
        ''' <returns>給紙口ID</returns>
        Public Property TrayID() As String
            Get
                Return myTrayID
            End Get
            Set(ByVal Value As String)
                myTrayID = Value
            End Set
        End Property

        ''' <summary>
        ''' 種類
        ''' </summary>
        ''' <value>種類</value>
        ''' <returns>種類</returns>
        Public Property Type() As String
            Get
                ' Type is free text; the setter below stores any string, including values outside
                ' the TrayType_ constants.
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>
        ''' 名称
        ''' </summary>
        ''' <value>名称</value>
        ''' <returns>名称</returns>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' 用紙サイズ
        ''' </summary>
        ''' <value>用紙サイズ</value>
        ''' <returns>用紙サイズ</returns>
        Public Property PaperSize() As CTrayUnitPaperSize
            Get
                ' Returns the held object itself, not a copy, so changes made through it alter
                ' this tray and its Equals results.
                Return myPaperSize
            End Get
            Set(ByVal Value As CTrayUnitPaperSize)
                ' Accepts Nothing, but Copy and Equals both call members on PaperSize and would
                ' then throw NullReferenceException.
                myPaperSize = Value
            End Set
        End Property

        ''' <summary>
        ''' 用紙幅
        ''' </summary>
        ''' <value>用紙幅</value>
        ''' <returns>用紙幅</returns>
        Public Property Wide() As String
            Get
                Return myWide
            End Get
            Set(ByVal Value As String)
                myWide = Value
            End Set
        End Property

        ''' <summary>
        ''' 用紙メディアタイプ
        ''' </summary>
        ''' <value>用紙メディアタイプ</value>
        ''' <returns>用紙メディアタイプ</returns>
        Public Property MediaType() As String
            Get
                Return myMediaType
            End Get
            Set(ByVal Value As String)
                myMediaType = Value
            End Set
        End Property

        ''' <summary>
        ''' カセット残量
        ''' </summary>
        ''' <value>カセット残量</value>
        ''' <returns>カセット残量</returns>
        Public Property CurrentLevel() As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CCommonPaperCurrentLevel
            Get
                ' Returns the held level object, so edits through it change this tray directly.
                Return myCurrentLevel
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CCommonPaperCurrentLevel)
                myCurrentLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' Custom情報
        ''' </summary>
        ''' <value>Custom情報</value>
        ''' <returns>Custom情報</returns>
        Public Property CustomPaperData() As CCustomPaperData
            Get
                Return myCustomPaperData
            End Get
            Set(ByVal Value As CCustomPaperData)
                ' Nothing is accepted here too, and Copy and Equals would then fail when they call
                ' into CustomPaperData.
                myCustomPaperData = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
#End Region

#Region "公開メソッド"
        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>複製インスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTray
            'あたらしいインスタンスの生成
            Dim objNew As New CTray

            ' New runs the empty constructor, so the nested fields start as fresh defaults and are
            ' then replaced by the copies below.
            With objNew
                .TrayID = TrayID
                .Type = Type
                .Name = Name
                ' The paper size goes through its own Copy so the two trays do not share it; a
                ' plain assignment would let an edit to one tray's paper size show up in the
                ' other.
                .PaperSize = Me.PaperSize.Copy()
                .Wide = Wide
                .MediaType = MediaType
                ' The remaining level and custom data are copied the same way; the copy is only as
                ' deep as their own Copy methods make it.
                .CurrentLevel = Me.CurrentLevel.Copy()
                .CustomPaperData = Me.CustomPaperData.Copy()
            End With

            'インスタンスを返す
            Return objNew

        End Function

        ''' <summary>
        ''' 等価性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>等価性</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTray) As Boolean
            '等価性チェックの操作

            With objInfo

                '給紙口IDチェック
                If Not Me.TrayID.Equals(.TrayID) Then
                    ' Comparison is ordinal and case-sensitive; an argument of Nothing throws here
                    ' at the first member access, unlike the collection Equals methods, which
                    ' return False.
                    Return False
                End If

                '種類チェック
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If

                '名称チェック
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If

                '用紙サイズチェック
                If Not Me.PaperSize.Equals(.PaperSize) Then
                    ' Resolves to CTrayUnitPaperSize.Equals, which compares size code, dimension
                    ' and feed direction in turn.
                    Return False
                End If

                '用紙幅チェック
                If Not Me.Wide.Equals(.Wide) Then
                    ' Wide is compared as text, so "210" and "210.0" count as different widths.
                    Return False
                End If

                '用紙メディアタイプチェック
                If Not Me.MediaType.Equals(.MediaType) Then
                    Return False
                End If

                'カセット残量チェック
                If Not Me.CurrentLevel.Equals(.CurrentLevel) Then
                    ' Whether the remaining levels match is decided by that type's own Equals.
                    Return False
                End If

                'Custom情報チェック
                If Not Me.CustomPaperData.Equals(.CustomPaperData) Then
                    Return False
                End If

            End With

            ' Reached only when all eight members matched.
            Return True

        End Function
#End Region

    End Class
End Namespace
