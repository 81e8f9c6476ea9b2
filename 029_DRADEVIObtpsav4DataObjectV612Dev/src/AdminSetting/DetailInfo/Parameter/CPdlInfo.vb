' Carries three text values for one PDL: type, version and controller information, each defaulting
' to an empty string. Copy makes a new instance with the same three strings, and nothing more is
' needed because .NET strings are immutable. Equals compares the three in order with ordinal,
' case-sensitive String.Equals and returns False at the first mismatch. CPdlInfoCollection relies
' on both methods for its own Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' PDL情報クラス
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CPdlInfo

        ''' <summary>
        ''' The empty-string defaults keep Equals from failing on an instance whose properties were
        ''' never set; assigning Nothing to any of them makes Equals throw when this instance is the
        ''' caller.
        ''' </summary>
        Private myPdlType As String = ""            'PDL種類
        Private myVersion As String = ""            'バージョン
        Private myControllerInfo As String = ""     'コントローラ情報

        ''' <summary>
        ''' PDL種類
        ''' </summary>
        Public Property PdlType() As String
            Get
                Return Me.myPdlType
            End Get
            Set(ByVal Value As String)
                Me.myPdlType = Value
            End Set
        End Property

        ''' <summary>
        ''' バージョン
        ''' </summary>
        Public Property Version() As String
            Get
                Return Me.myVersion
            End Get
            Set(ByVal Value As String)
                Me.myVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' コントローラ情報
        ''' </summary>
        Public Property ControllerInfo() As String
            Get
                Return Me.myControllerInfo
            End Get
            Set(ByVal Value As String)
                Me.myControllerInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' Ctor
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' コピーコンストラクタ
        ''' </summary>
        ''' <returns>コピー元と同じ内容のインスタンス</returns>
        Public Function Copy() As CPdlInfo
            'インスタンス生成
            Dim objCopy As New CPdlInfo()

            'プロパティコピー
            With objCopy
                .PdlType = Me.PdlType                           'PDL種類
                .Version = Me.Version                           'バージョン
                .ControllerInfo = Me.ControllerInfo             'コントローラ情報
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 等価メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト（自分自身を除く）</param>
        ''' <returns>True or False</returns>
        Public Function Equals(ByVal objInfo As CPdlInfo) As Boolean
            ' The argument must not be Nothing. Example: PdlType "X" against "x" returns False at
            ' the first check, and Version and ControllerInfo are never looked at.
            With objInfo
                If Not Me.PdlType.Equals(.PdlType) Then Return False                        'PDL種類
                If Not Me.Version.Equals(.Version) Then Return False                        'バージョン
                If Not Me.ControllerInfo.Equals(.ControllerInfo) Then Return False          'コントローラ情報
            End With
            Return True
        End Function

    End Class

End Namespace
