' Wraps a single Enable string for XML serialization under the element name UserTrackName. Copy
' produces an independent instance, and Equals reports whether the two Enable values match.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' CUserTrackName
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("UserTrackName")> _
    Public Class CUserTrackName

        ''' <summary>PH_ユーザークエリボタン</summary>
        ''' <remarks></remarks>
        Private myEnable As String = ""
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを作成する。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserTrackName
            'copy
            Dim myData As New CUserTrackName

            ' Enable is the only field, so copying that one string is the whole copy. A field
            ' added later must be added here and in Equals too.
            With myData
                .Enable = Enable

            End With

            Return myData

        End Function

        ''' <summary>
        ''' 比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト/param>
        ''' <returns>True:同じ False:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserTrackName) As Boolean

            With objInfo
                ' This is an ordinal, case-sensitive compare. Passing Nothing as objInfo raises an
                ' exception on this member access.
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If

            End With

            Return True

        End Function

    End Class

End Namespace
