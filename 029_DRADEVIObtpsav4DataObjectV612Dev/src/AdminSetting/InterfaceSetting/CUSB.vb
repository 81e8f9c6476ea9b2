' Holds a USB interface's settings as three strings: enable flag, version and timeout. Copy
' returns a new instance with the same strings. Equals compares the three in that order with
' ordinal, case-sensitive String.Equals.
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' ＵＳＢクラス
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.AdminSetting.InterfaceSetting")> _
    Public Class CUSB

        ''' <summary>
        ''' The empty-string defaults let Copy and Equals run on an instance whose setters never
        ''' ran.
        ''' </summary>
        Private myEnable As String = ""                         '使用可否
        Private myVersion As String = ""                        'バージョン
        ''' <summary>
        ''' Stored as text with no unit or range check; any string is kept as given.
        ''' </summary>
        Private myTimeOut As String = ""                        'タイムアウト時間

        ''' <summary>
        ''' 使用可否
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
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
        ''' タイムアウト時間
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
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
        Public Function Copy() As CUSB
            'インスタンス生成
            Dim objCopy As New CUSB()

            'プロパティコピー
            With objCopy
                ' Sharing the string references is a full copy because strings are immutable.
                .Enable = Me.Enable                         '使用可否
                .Version = Me.Version                       'バージョン
                .TimeOut = Me.TimeOut                       'タイムアウト時間
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 等価メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト（自分自身を除く）</param>
        ''' <returns>True or False</returns>
        Public Function Equals(ByVal objInfo As CUSB) As Boolean
            ' objInfo must not be Nothing. Version is compared as text, not as a number, so "2.0"
            ' and "2.00" are different and Equals returns False at the second check.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False                              '使用可否
                If Not Me.Version.Equals(.Version) Then Return False                            'バージョン
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False                            'タイムアウト時間
            End With
            Return True
        End Function

    End Class

End Namespace
