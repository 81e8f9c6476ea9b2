' Holds a parallel interface's settings as four strings: enable flag, mode, product ID and
' timeout. No value is parsed or checked, so each is stored, serialized, copied and compared
' exactly as text. Copy returns a new instance with the same strings. Equals checks the four in
' declaration order and returns False at the first mismatch.
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' パラレルクラス
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.AdminSetting.InterfaceSetting")> _
    Public Class CParallel

        ''' <summary>
        ''' The empty-string defaults keep Equals from throwing on an instance whose setters never
        ''' ran. Assigning Nothing to a property makes Equals throw when this instance is the
        ''' caller.
        ''' </summary>
        Private myEnable As String = ""                         '使用可否
        Private myMode As String = ""                           'モード
        Private myProductID As String = ""                      'プロダクトID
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
        ''' モード
        ''' </summary>
        Public Property Mode() As String
            Get
                Return Me.myMode
            End Get
            Set(ByVal Value As String)
                Me.myMode = Value
            End Set
        End Property

        ''' <summary>
        ''' プロダクトID
        ''' </summary>
        Public Property ProductID() As String
            Get
                Return Me.myProductID
            End Get
            Set(ByVal Value As String)
                Me.myProductID = Value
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
        Public Function Copy() As CParallel
            'インスタンス生成
            Dim objCopy As New CParallel()

            'プロパティコピー
            With objCopy
                ' Copying the references is enough because strings are immutable, so the new
                ' object shares no mutable state with this one.
                .Enable = Me.Enable                         '使用可否
                .Mode = Me.Mode                             'モード
                .ProductID = Me.ProductID                   'プロダクトID
                .TimeOut = Me.TimeOut                       'タイムアウト時間
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 等価メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト（自分自身を除く）</param>
        ''' <returns>True or False</returns>
        Public Function Equals(ByVal objInfo As CParallel) As Boolean
            ' objInfo must not be Nothing. Comparison is ordinal and case-sensitive, so a timeout
            ' of "10" against "10 ", or a mode that differs only in case, returns False.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False                              '使用可否
                If Not Me.Mode.Equals(.Mode) Then Return False                                  'モード
                If Not Me.ProductID.Equals(.ProductID) Then Return False                        'プロダクトID
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False                            'タイムアウト時間
            End With
            Return True
        End Function

    End Class

End Namespace
