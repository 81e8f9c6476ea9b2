' Holds a single Enable text value serialized under the type name UserTrackName. Copy produces a
' new instance carrying the same text, and Equals compares the text ordinally.
Imports System.Xml.Serialization

Namespace Address.Parameter

    ''' <summary>
    ''' TrackName要素の要素内容クラス
    ''' </summary>
    <XmlType("UserTrackName")> _
    Public Class CUserTrackName
        ''' <summary>
        ''' Enable設定値のプライベート変数
        ''' </summary>
        Private myEnable As String

        ''' <summary>
        ''' Enable設定値プロパティ
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Starts as empty text, so Equals can call Enable.Equals without a Nothing check.
            myEnable = ""
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CUserTrackName
            Dim copyClass As New CUserTrackName
            With copyClass
                .Enable = Enable
            End With
            Return copyClass
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserTrackName) As Boolean
            With objInfo
                ' This is a case-sensitive ordinal comparison, so "True" and "true" are unequal
                ' here. objInfo must not be Nothing.
                If Enable.Equals(.Enable) = False Then Return False

                Return True
            End With
        End Function
    End Class

End Namespace
