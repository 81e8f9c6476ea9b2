' Holds two magnification factors, X and Y, as strings that start at "1". Copy, Equals and
' SetDefault work on the raw strings without ever parsing them as numbers.
Namespace Address.Parameter

    ''' <summary>
    ''' XYズーム
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("XYZoom")> _
Public Class CXYZoom

#Region "メンバー変数"

        ''' <summary>X</summary>
        Private myX As String = "1"
        ''' <summary>Y</summary>
        Private myY As String = "1"

#End Region

#Region "公開プロパティー"
        ''' <summary>X</summary>
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal Value As String)
                ' The value is neither parsed nor range-checked here; X and Y may hold any text.
                myX = Value
            End Set
        End Property

        ''' <summary>Y</summary>
        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal Value As String)
                myY = Value
            End Set
        End Property

#End Region


#Region "コピー"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CXYZoom
            'コピー先インスタンス
            Dim InstanceData As New CXYZoom
            'コピー処理実行
            With InstanceData
                .X = Me.X
                .Y = Me.Y
            End With
            Return InstanceData
        End Function
#End Region

#Region "等価比較"
        ''' <summary>
        ''' 等価比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True：等価, False：非等価</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CXYZoom) As Boolean
            ' Strings compare ordinally, so "1" and "1.0" are unequal even though they are
            ' numerically the same. objInfo must not be Nothing.
            Dim Comparing As CXYZoom = objInfo          '比較対象

            '等価比較
            If Not Me.X.Equals(Comparing.X) Then Return (False)
            If Not Me.Y.Equals(Comparing.Y) Then Return (False)

            Return (True)
        End Function


#End Region

#Region "SetDefault"
        ''' <summary>
        ''' 初期データセット
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Restores the same "1" defaults as the field initializers.
            Me.myX = "1"
            Me.myY = "1"
        End Sub
#End Region

    End Class
End Namespace
