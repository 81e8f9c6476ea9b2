' Groups WEP settings: an enable flag, the key in use, and a CKeyList of key entries. Copy and
' Equals reach down through CKeyList into each CKey. As a result, the copy shares no key objects
' with the source, and equality depends on every key field in list order.
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' ＷＥＰクラス
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWep

        Private myEnable As String = ""                         '使用可否
        ''' <summary>
        ''' UseKey is text and is not checked against any CKey.Index in KeyList; a value naming a
        ''' missing key is stored and compared unchanged.
        ''' </summary>
        Private myUseKey As String = ""                         '使用キー
        Private myKeyList As CKeyList = New CKeyList()          'キーリスト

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
        ''' 使用キー
        ''' </summary>
        Public Property UseKey() As String
            Get
                Return Me.myUseKey
            End Get
            Set(ByVal Value As String)
                Me.myUseKey = Value
            End Set
        End Property

        ''' <summary>
        ''' キーリスト
        ''' </summary>
        Public Property KeyList() As CKeyList
            Get
                Return Me.myKeyList
            End Get
            Set(ByVal Value As CKeyList)
                Me.myKeyList = Value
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
        Public Function Copy() As CWep
            'インスタンス生成
            Dim objCopy As New CWep()

            'プロパティコピー
            With objCopy
                .Enable = Me.Enable                         '使用可否
                .UseKey = Me.UseKey                         '使用キー
                ' CKeyList.Copy builds new CKey objects. Me.KeyList must not be Nothing here, or
                ' the call throws.
                .KeyList = Me.KeyList.Copy()                'キーリスト
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 等価メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト（自分自身を除く）</param>
        ''' <returns>True or False</returns>
        Public Function Equals(ByVal objInfo As CWep) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False                              '使用可否
                If Not Me.UseKey.Equals(.UseKey) Then Return False                              '使用キー
                ' A Nothing KeyList on objInfo gives False through CKeyList.Equals, while a
                ' Nothing KeyList on this side throws instead. objInfo itself must not be Nothing.
                If Not Me.KeyList.Equals(.KeyList) Then Return False                            'キーリスト
            End With
            Return True
        End Function

    End Class

End Namespace
