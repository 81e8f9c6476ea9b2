' Carries two strings, an NDS tree and an NDS context, both starting empty. The class is
' serialized under the XML type name "NdsInfo" instead of the class name. Copy assigns both
' strings to a new instance, and Equals compares them in order with case-sensitive ordinal
' String.Equals.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' NDS 情報
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="NdsInfo")> _
    Public Class CNdsInfo

        ''' <summary>
        ''' NDS Tree
        ''' </summary>
        Private myNdsTree As String = ""
        ''' <summary>
        ''' NDS Tree
        ''' </summary>
        Public Property NdsTree() As String
            Get
                Return myNdsTree
            End Get
            Set(ByVal Value As String)
                myNdsTree = Value
            End Set
        End Property

        ''' <summary>
        ''' NDS Context
        ''' </summary>
        Private myNdsContext As String = ""
        ''' <summary>
        ''' NDS Context
        ''' </summary>
        Public Property NdsContext() As String
            Get
                Return myNdsContext
            End Get
            Set(ByVal Value As String)
                myNdsContext = Value
            End Set
        End Property

        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CNdsInfo
            Dim wObj As New CNdsInfo
            With wObj
                ' Sharing the immutable strings is enough to make the copy independent; changing
                ' either object's property later leaves the other untouched.
                .NdsTree = Me.NdsTree
                .NdsContext = Me.NdsContext
            End With

            Return wObj
        End Function

        ''' <summary>
        ''' 等価比較を実行します
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True:等しい False:それ以外</returns>
        Public Overloads Function Equals(ByVal objInfo As CNdsInfo) As Boolean
            ' The argument must not be Nothing. The tree is checked before the context, and either
            ' difference returns False; for example, context "O=Sales" against "o=sales" is
            ' unequal.
            With objInfo
                If Not NdsTree.Equals(.NdsTree) Then
                    Return False
                End If
                If Not NdsContext.Equals(.NdsContext) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class
End Namespace
