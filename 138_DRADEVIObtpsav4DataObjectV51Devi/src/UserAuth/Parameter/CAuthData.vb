' Holds two string values, MaxAuthData and ExistAuthData, both starting at 0. Copy clones both of
' them, and Equals compares both with case-sensitive string equality.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    <System.Xml.Serialization.XmlTypeAttribute(TypeName := "AuthData")> _
    Public Class CAuthData
        ''' <summary>
        ''' These are stored as text, not numbers. Nothing here parses them, so Equals treats 0 and
        ''' 00 as different.
        ''' </summary>
        Private myMaxAuthData As String
        Private myExistAuthData As String

        Property MaxAuthData() As String
            Get
                Return myMaxAuthData
            End Get
            Set(ByVal value As String)
                myMaxAuthData = value
            End Set
        End Property

        Property ExistAuthData() As String
            Get
                Return myExistAuthData
            End Get
            Set(ByVal value As String)
                myExistAuthData = value
            End Set
        End Property

        '--------------------------------------------------------------------------------
        ' 関数名 : CAuthData
        ' 機能   : コンストラクタ
        ' 引数   : (I) なし
        '          (O) なし
        ' 戻り値 : 戻り値なし
        '--------------------------------------------------------------------------------
        Sub New()
            'ディフォルト値設定
            myMaxAuthData = "0"
            ' Both fields start as the text 0, so a new instance has no Nothing field for Equals
            ' to fail on.
            myExistAuthData = "0"
        End Sub

        '--------------------------------------------------------------------------------
        ' 関数名 : Copy
        ' 機能   : オブジェクトのコピー
        ' 引数   : (I) Nothing - CAuthDataオブジェクト
        '        : (O) Nothing - なし
        ' 戻り値 : Nothing - CAuthDataオブジェクト
        '--------------------------------------------------------------------------------
        Function Copy() As CAuthData
            ' The new instance's defaults are replaced by both values assigned below.
            Dim objInfo As New CAuthData

            With objInfo
                .MaxAuthData = Me.MaxAuthData
                .ExistAuthData = Me.ExistAuthData
            End With

            Copy = objInfo

        End Function

        '--------------------------------------------------------------------------------
        ' 関数名 : Equals
        ' 機能   : オブジェクトの比較
        ' 引数   : (I) CAuthDataオブジェクト
        ' 戻り値 : (O) True-等しい
        '          (O) False-異なる
        '--------------------------------------------------------------------------------
        Function Equals(objInfo As CAuthData) As Boolean
            ' A Nothing field on this instance raises NullReferenceException; on the other
            ' instance it only gives False.
            With objInfo
                If Not Me.MaxAuthData.Equals(.MaxAuthData) Then Return False
                If Not Me.ExistAuthData.Equals(.ExistAuthData) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
