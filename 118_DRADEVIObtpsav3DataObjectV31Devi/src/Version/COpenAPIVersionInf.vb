' Wraps a list of supported OpenAPI version entries in a serializable object. Copy and Equals pass
' straight through to the list's deep Copy and its position-by-position Equals.
Namespace Version
    ''' <summary>
    ''' [Class] バージョン情報(OpenAPI)
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV31.Device.Version")> Public Class COpenAPIVersionInf

        Private mySupportVersion As COpenAPISupportVersionList

        Public Property SupportVersion() As COpenAPISupportVersionList
            Get
                Return mySupportVersion
            End Get
            Set(ByVal Value As COpenAPISupportVersionList)
                mySupportVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' インスタンスを初期化する。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starts empty, so a new instance holds no supported versions until entries are added
            ' to the list.
            mySupportVersion = New COpenAPISupportVersionList

        End Sub

        ''' <summary>
        ''' データのコピーを生成する。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenAPIVersionInf
            Dim objNew As New COpenAPIVersionInf
            With objNew
                .SupportVersion = Me.SupportVersion.Copy
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' 指定されたインスタンスとの等価性を比較する。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean
            Dim objThat As COpenAPIVersionInf = objInfo

            ' The list's Equals returns False for a Nothing argument, so this gives False when
            ' objInfo's list is Nothing; objInfo itself must not be Nothing.
            If Me.SupportVersion.Equals(objThat.SupportVersion) = False Then Return False

            Return True

        End Function


    End Class
End Namespace
