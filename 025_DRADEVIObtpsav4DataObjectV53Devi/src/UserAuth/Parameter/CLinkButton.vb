' Holds one link button as three strings: an identifier, a display name and a script entry point,
' each starting as an empty string rather than Nothing. Copy builds a new instance with the same
' three values. Equals compares them in a fixed order and stops at the first difference.
' CLinkButtonList calls both on each of its elements when it copies or compares a whole list.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' リンクボタン定義
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.UserAuth.Parameter")> _
    Public Class CLinkButton

        ''' <summary>
        ''' リンクボタンID
        ''' </summary>
        Private myId As String = ""
        ''' <summary>
        ''' リンクボタンID
        ''' </summary>
        Public Property Id() As String
            Get
                Return myId
            End Get
            Set(ByVal Value As String)
                myId = Value
            End Set
        End Property

        ''' <summary>
        ''' リンクボタン名
        ''' </summary>
        Private myName As String = ""
        ''' <summary>
        ''' リンクボタン名
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' スクリプトのエントリポイント
        ''' </summary>
        Private myEntry As String = ""
        ''' <summary>
        ''' スクリプトのエントリポイント
        ''' </summary>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CLinkButton
            ' Strings are immutable, so assigning them is enough to make the copy independent; a
            ' later change to one object's Id never shows in the other.
            Dim wObj As New CLinkButton
            With wObj
                .Id = Id
                .Name = Name
                .Entry = Entry
            End With
            Return wObj
        End Function

        ''' <summary>
        ''' 等価比較を実行します
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True:等しい False:それ以外</returns>
        Public Overloads Function Equals(ByVal objInfo As CLinkButton) As Boolean
            ' The argument must not be Nothing, since the With block reads its members directly.
            ' String.Equals compares ordinally and case-sensitively, so a Name of "OK" against
            ' "ok" makes the objects unequal.
            With objInfo
                If Not Id.Equals(.Id) Then
                    Return False
                End If
                If Not Name.Equals(.Name) Then
                    Return False
                End If
                If Not Entry.Equals(.Entry) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

End Namespace
