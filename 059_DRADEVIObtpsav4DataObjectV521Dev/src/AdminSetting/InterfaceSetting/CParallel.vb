' Holds the settings of a parallel port interface as four strings for XML serialization: enable
' flag, mode, product ID and timeout. The fields start as empty strings, and the setters accept
' any value without checking it. Copy assigns the four strings to a new instance, and Equals
' compares them in that order with ordinal, case-sensitive equality, returning False at the first
' mismatch. Equals expects a non-Nothing argument and non-Nothing fields.
Namespace AdminSetting.InterfaceSetting

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminSetting.InterfaceSetting")> _
    Public Class CParallel

#Region "メンバー変数"
        'Enable
        Private myEnable As String = ""

        'Mode
        Private myMode As String = ""

        'ProductID
        Private myProductID As String = ""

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
                ' Enable is kept as text, so "True" and "true" differ for Equals.
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Mode
        ''' </summary>
        ''' <value>Mode</value>
        ''' <returns>Mode</returns>
        Public Property Mode() As String
            Get
                Return myMode
            End Get
            Set(ByVal Value As String)
                ' Mode is free text; any string is stored.
                myMode = Value
            End Set
        End Property

        ''' <summary>
        ''' ProductID
        ''' </summary>
        ''' <value>ProductID</value>
        ''' <returns>ProductID</returns>
        Public Property ProductID() As String
            Get
                Return myProductID
            End Get
            Set(ByVal Value As String)
                ' Nothing is stored as given, and a later Equals call on this instance would then
                ' throw.
                myProductID = Value
            End Set
        End Property

        ''' <summary>
        ''' タイムアウト
        ''' </summary>
        ''' <value>タイムアウト</value>
        ''' <returns>タイムアウト</returns>
        Public Property TimeOut() As String
            Get
                ' Timeout is compared as text, so "5" and "05" are unequal.
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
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
        Public Function Copy() As CParallel
            'あたらしいインスタンスの生成
            Dim objNew As New CParallel

            'メンバー変数をコピー
            With objNew
                'Enable
                .Enable = Me.Enable
                'Mode
                .Mode = Me.Mode
                'ProductID
                .ProductID = Me.ProductID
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
        Public Overloads Function Equals(ByVal objInfo As CParallel) As Boolean
            '等価性チェックの操作

            With objInfo
                '各メンバーを比較
                'Enable
                If Not Me.Enable.Equals(.Enable) Then
                    ' An argument of Nothing throws at this member access rather than returning
                    ' False.
                    Return False
                End If
                'Mode
                If Not Me.Mode.Equals(.Mode) Then
                    Return False
                End If
                'ProductID
                If Not Me.ProductID.Equals(.ProductID) Then
                    Return False
                End If
                'タイムアウト
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
            End With

            ' Reached when all four strings matched.
            Return True

        End Function
#End Region

    End Class
End Namespace
