' Holds two panel settings, a display method and a connection timeout, as strings for XML
' serialization. The fields have no initializers; the constructor sets them to the Speed display
' method and a timeout of "1", so a new instance starts with values rather than Nothing. Copy
' assigns both strings to a new instance, and Equals compares them in order with ordinal string
' equality.
Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType(TypeName:="AndroidPanel")> _
    Public Class CAndroidPanel

#Region "定数"
        '表示方法：速度重視
        Public Const DisplayMethod_Speed As String = "Speed"
        '表示方法：標準
        Public Const DisplayMethod_Standard As String = "Standard"
        '表示方法：画質重視
        Public Const DisplayMethod_Quality As String = "Quality"
#End Region

#Region "メンバー変数"
        '表示方法
        Private myDisplayMethod As String
        '接続タイムアウト時間
        Private myConnectionTimeout As String
#End Region

#Region "公開プロパティ"

        ''' <summary>
        ''' 表示方法
        ''' </summary>
        ''' <value>モードの有無(Speed=速度重視, Standard=標準, Quality=画質重視)</value>
        ''' <returns>モードの有無(Speed=速度重視, Standard=標準, Quality=画質重視)</returns>
        Public Property DisplayMethod() As String
            Get
                ' The constants give Speed, Standard and Quality, but the setter accepts any
                ' string, and it is returned unchanged.
                Return myDisplayMethod
            End Get
            Set(ByVal value As String)
                myDisplayMethod = value
            End Set
        End Property

        ''' <summary>
        ''' 接続タイムアウト時間
        ''' </summary>
        ''' <value>接続タイムアウト時間</value>
        ''' <returns>接続タイムアウト時間</returns>
        Public Property ConnectionTimeout() As String
            Get
                Return myConnectionTimeout
            End Get
            Set(ByVal value As String)
                ' Setting Nothing here makes Equals on this instance throw at the timeout
                ' comparison.
                myConnectionTimeout = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'デフォルト値を設定
            'スピード表示
            DisplayMethod = DisplayMethod_Speed
            '接続タイムアウト時間
            ConnectionTimeout = "1"
        End Sub
#End Region

#Region "公開メソッド"

        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>複製インスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAndroidPanel
            ' The constructor fills in the defaults first, and the With block then overwrites them
            ' with this instance's values.
            Dim objNew As New CAndroidPanel

            With objNew
                '表示方法
                .DisplayMethod = Me.DisplayMethod
                '接続タイムアウト時間
                .ConnectionTimeout = Me.ConnectionTimeout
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
        Public Overloads Function Equals(ByVal objInfo As CAndroidPanel) As Boolean

            With objInfo

                '表示方法
                If Not Me.DisplayMethod.Equals(.DisplayMethod) Then
                    ' An argument of Nothing throws at this member access; "Speed" against "speed"
                    ' returns False.
                    Return False
                End If

                '接続タイムアウト時間
                If Not Me.ConnectionTimeout.Equals(.ConnectionTimeout) Then
                    ' Timeout is compared as text, so "1" and "01" differ.
                    Return False
                End If

            End With

            ' Reached when both settings matched; two newly constructed instances compare equal
            ' because they share the constructor defaults.
            Return True
        End Function

#End Region

    End Class
End Namespace
