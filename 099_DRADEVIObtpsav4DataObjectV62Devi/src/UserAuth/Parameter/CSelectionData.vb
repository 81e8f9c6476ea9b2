' Represents one entry of a selection list as a pair of strings, an ID and a display name, both
' starting empty. Copy returns a new instance holding the same two strings, and Equals compares
' them as exact text; CSelectionList builds its own copying and comparison on these two methods.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>リスト型</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.UserAuth.Parameter")> _
    Public Class CSelectionData

        ' serialize に付けられた名前と異なるメンバ名は serialize 対象外

#Region "メンバ変数"
        ''' <summary>ID</summary>
        Private myID As String
        ''' <summary>表示名</summary>
        Private myName As String
#End Region

#Region "プロパティ"

        ''' <summary>ID</summary>
        Public Property [ID]() As String
            Get
                Return myID
            End Get
            Set(ByVal Value As String)
                myID = Value
            End Set
        End Property
        ''' <summary>表示名</summary>
        Public Property [Name]() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

#End Region

#Region "メソッド"
#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            myID = ""
            myName = ""
        End Sub
#End Region

#Region "オブジェクト複製"
        ''' <summary>オブジェクト複製</summary>
        Public Function Copy() As CSelectionData
            Copy = New CSelectionData
            With Copy
                .ID = Me.ID
                .Name = Me.Name
            End With
            ' Returns the function-name result variable, the instance filled above.
            Return Copy
        End Function
#End Region

#Region "オブジェクト比較"
        ''' <summary>オブジェクト比較</summary>
        Public Function Equals(ByVal objInfo As CSelectionData) As Boolean
            ' Both fields compare case-sensitively and ordinally, returning False at the first
            ' mismatch; objInfo and this object's ID and Name must be non-Nothing. This overload
            ' does not override Object.Equals.
            With objInfo
                If Not Me.ID.Equals(
                    .ID) Then
                    Return False
                End If

                If Not Me.Name.Equals(
                    .Name) Then
                    Return False
                End If

            End With

            Return True
        End Function
#End Region
#End Region


    End Class
End Namespace
