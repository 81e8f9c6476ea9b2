Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' Sort
    ''' </summary>
    <XmlType(TypeName:="Sort")> _
    Public Class CSort

#Region "フィールド"
        Private myEnable As String
        Private myType As String
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' Enable
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Type
        ''' </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Both fields start empty, not Nothing, so Equals can run on a new instance.
            myEnable = ""
            myType = ""
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns>ディープコピーされたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSort
            Dim objCopy As New CSort

            With objCopy
                .Enable = Me.Enable
                .Type = Me.Type
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSort) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
