' Stores a WSDL major and minor version as two strings, both empty after construction, with a Copy
' and a field-by-field Equals that CWsdl relies on.
Namespace Version
    ''' <summary>
    ''' [Class] WSDLバージョン
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV31.Device.Version")> Public Class CWsdlVersion
        ''' <summary>
        ''' Text only; it is never parsed as a number, so no numeric comparison or ordering applies.
        ''' </summary>
        Private myMajor As String
        Private myMinor As String

        Public Property Major() As String
            Get
                Return myMajor
            End Get
            Set(ByVal Value As String)
                myMajor = Value
            End Set
        End Property

        Public Property Minor() As String
            Get
                Return myMinor
            End Get
            Set(ByVal Value As String)
                myMinor = Value
            End Set
        End Property

        ''' <summary>
        ''' インスタンスを初期化する。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myMajor = ""
            myMinor = ""

        End Sub

        ''' <summary>
        ''' データのコピーを生成する。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWsdlVersion
            Dim objNew As New CWsdlVersion
            With objNew
                ' Strings are immutable, so copying the references gives an independent copy.
                .Major = Me.Major
                .Minor = Me.Minor
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' 指定されたインスタンスとの等価性を比較する。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWsdlVersion) As Boolean
            Dim objThat As CWsdlVersion = objInfo

            ' Ordinal text comparison, so a Major of "1" and one of "01" are unequal even though
            ' they name the same number; both sides need non-Nothing fields.
            If Me.Major.Equals(objThat.Major) = False Then Return False
            If Me.Minor.Equals(objThat.Minor) = False Then Return False

            Return True

        End Function

    End Class
End Namespace
