' Holds the settings of a USB interface as three strings for XML serialization: enable flag,
' version and timeout. Copy assigns the three strings to a new instance, and Equals compares them
' in order with ordinal, case-sensitive equality, returning False at the first mismatch. The
' setters store any value unchecked; the fields start as empty strings, and Equals needs them and
' the argument to be non-Nothing.
Namespace AdminSetting.InterfaceSetting

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminSetting.InterfaceSetting")> _
    Public Class CUSB

#Region "メンバー変数"
        'Enable
        Private myEnable As String = ""

        'Version
        Private myVersion As String = ""

        'タイムアウト
        Private myTimeOut As String = ""
#End Region

#Region "公開プロパティ"
        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value>Enable</value>
        ''' <returns>Enable</returns>
        Public Property Enable() As String
            Get
                ' Enable is text; "True" and "true" differ for Equals.
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Version
        ''' </summary>
        ''' <value>Version</value>
        ''' <returns>Version</returns>
        Public Property Version() As String
            Get
                ' Version is compared as text, so "2.0" and "2" are different versions.
                Return myVersion
            End Get
            Set(ByVal Value As String)
                myVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' タイムアウト
        ''' </summary>
        ''' <value>タイムアウト</value>
        ''' <returns>タイムアウト</returns>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                ' Timeout is not parsed; any string is stored.
                myTimeOut = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'デフォルト値を設定(必要なし)
        End Sub
#End Region

#Region "公開メソッド"
        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>複製インスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUSB
            'あたらしいインスタンスの生成
            Dim objNew As New CUSB

            'メンバー変数をコピー
            With objNew
                'Enable
                .Enable = Me.Enable
                'Version
                .Version = Me.Version
                'タイムアウト
                .TimeOut = Me.TimeOut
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
        Public Overloads Function Equals(ByVal objInfo As CUSB) As Boolean
            '等価性チェックの操作

            With objInfo
                '各メンバーを比較
                'Enable
                If Not Me.Enable.Equals(.Enable) Then
                    ' An argument of Nothing throws at this first member access.
                    Return False
                End If
                'Version
                If Not Me.Version.Equals(.Version) Then
                    Return False
                End If
                'タイムアウト
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
            End With

            ' Reached when enable flag, version and timeout all matched.
            Return True

        End Function
#End Region

    End Class
End Namespace
