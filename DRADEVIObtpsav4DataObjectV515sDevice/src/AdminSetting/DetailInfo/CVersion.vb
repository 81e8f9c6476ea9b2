' Holds a version's name and code as strings under the XML type name Version. The constructor sets
' both to empty strings, Copy creates a separate instance with the same two values, and Equals
' reports True only when name and code both match exactly. The version collection in this
' namespace builds its own copying and comparison on these Copy and Equals methods.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' バージョン情報
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(TypeName:="Version")> _
    Public Class CVersion

#Region "プロパティ"

        Private myName As String
        ''' <summary>
        ''' バージョン名称
        ''' </summary>
        ''' <value>バージョン名称</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        Private myCode As String
        ''' <summary>
        ''' バージョンコード
        ''' </summary>
        ''' <value>バージョンコード</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Code() As String
            Get
                Return Me.myCode
            End Get
            Set(ByVal value As String)
                Me.myCode = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starting from empty strings keeps both values non-Nothing for a new instance, so
            ' Equals can call String.Equals on them.
            Me.myName = ""
            Me.myCode = ""
        End Sub

#End Region

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns>ディープコピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CVersion

            Dim cloneInstance As New CVersion

            With cloneInstance

                .Name = Me.Name
                .Code = Me.Code

            End With

            Return cloneInstance

        End Function

        ''' <summary>
        ''' バージョン情報と比べ、同じ場合、Trueを返す
        ''' </summary>
        ''' <param name="objInfo">比べる対象</param>
        ''' <returns>True：同じ場合</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CVersion) As Boolean
            With objInfo
                ' Ordinal, case-sensitive check: codes "1.0" and "1.00" differ. Name is checked
                ' first, and a mismatch there returns without looking at Code.
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.Code.Equals(.Code) Then Return False
            End With
            Return True
        End Function
    End Class

End Namespace
