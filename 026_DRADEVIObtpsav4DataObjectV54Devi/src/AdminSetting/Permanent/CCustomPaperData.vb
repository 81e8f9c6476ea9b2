' Holds one custom paper entry as three strings (an index, a name and a media type) and offers a
' field-by-field copy and comparison. A new instance starts at index "1" with an empty name and
' media type, so Copy and Equals meet no Nothing fields until a caller assigns one.
Namespace AdminSetting.Permanent
    Public Class CCustomPaperData
#Region "Field"
        Private myIndex As String
        Private myName As String
        Private myMediaType As String
#End Region

#Region "Property"
        Public Property Index() As String
            Set(ByVal Value As String)
                myIndex = Value
            End Set
            Get
                Return myIndex
            End Get
        End Property

        Public Property Name() As String
            Set(ByVal Value As String)
                myName = Value
            End Set
            Get
                Return myName
            End Get
        End Property

        Public Property MediaType() As String
            Set(ByVal Value As String)
                myMediaType = Value
            End Set
            Get
                Return myMediaType
            End Get
        End Property


#End Region

#Region "Constructor"
        Public Sub New()
            ' The index is kept as text, so "1" and "01" are different values to Equals.
            myIndex = "1"
            myName = ""
            myMediaType = ""
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' 自身の複製を作成する
        ''' </summary>
        Public Function Copy() As CCustomPaperData
            ' Copy returns a separate instance. Strings cannot change in place, so sharing their
            ' references is enough to keep the two apart.
            Dim objNew As New CCustomPaperData

            With objNew
                .Index = Me.Index
                .Name = Me.Name
                .MediaType = Me.MediaType
            End With

            Return objNew

        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>一致時 True</returns>
        Public Overloads Function Equals(ByVal objInfo As CCustomPaperData) As Boolean
            ' Comparison is ordinal and case-sensitive and stops at the first differing field. A
            ' null objInfo or a Nothing field on this side throws NullReferenceException.
            With objInfo
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If
                If Not Me.MediaType.Equals(.MediaType) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
