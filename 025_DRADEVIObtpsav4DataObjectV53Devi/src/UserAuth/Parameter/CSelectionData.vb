' Pairs an ID string with a name string, both starting empty. Copy creates a new entry with the
' same two strings. Equals compares the ID first and the name second, returning False at the first
' difference.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' 静的複数選択データ
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.UserAuth.Parameter")> _
    Public Class CSelectionData

        ''' <summary>
        ''' IDデータ
        ''' </summary>
        Private myID As String = ""
        ''' <summary>
        ''' IDデータ
        ''' </summary>
        Public Property ID() As String
            Get
                ' Starts as an empty string, so Equals can call String.Equals on a fresh instance.
                Return myID
            End Get
            Set(ByVal Value As String)
                myID = Value
            End Set
        End Property

        ''' <summary>
        ''' 名称データ
        ''' </summary>
        Private myName As String = ""
        ''' <summary>
        ''' 名称データ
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
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CSelectionData
            ' Both values are immutable strings, so the new entry is independent of the source.
            Dim wObj As New CSelectionData
            With wObj
                .ID = Me.ID
                .Name = Me.Name
            End With
            Return wObj
        End Function

        ''' <summary>
        ''' 等価比較を実行します
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True:等しい False:それ以外</returns>
        Public Overloads Function Equals(ByVal objInfo As CSelectionData) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive, so ID "A1" against "a1" is
                ' unequal. The argument must not be Nothing.
                If Not ID.Equals(.ID) Then
                    Return False
                End If
                If Not Name.Equals(.Name) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

End Namespace
