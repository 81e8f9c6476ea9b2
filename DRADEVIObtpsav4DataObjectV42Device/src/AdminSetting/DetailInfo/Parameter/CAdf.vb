' Holds an Installed value and a Type as strings, serialized under the XML type name Adf and
' starting as empty text. Copy builds a new instance from both strings. Equals compares Installed,
' then Type, with case-sensitive String.Equals and needs a non-Nothing argument.
Namespace AdminSetting.DetailInfo.Parameter
<Xml.Serialization.XmlType(TypeName:="Adf")> _
Public Class CAdf

#Region " Field "

    Private myInstalled As String
    Private myType As String

#End Region

#Region " コンストラクタ "

    ''' <summary>
    ''' Empty defaults keep Equals from calling String.Equals on Nothing.
    ''' </summary>
    Public Sub New()
        myInstalled = ""
        myType = ""
    End Sub

#End Region

#Region " Public Method "

    Public Function Copy() As CAdf
        Dim _copy As New CAdf
        With _copy
            .Installed = Installed
            .Type = Type
        End With
        Return _copy
    End Function

    ''' <summary>
    ''' Returns False at the first field that differs.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CAdf) As Boolean
        Dim _info As CAdf = objInfo
        If Not Installed.Equals(_info.Installed) Then
            Return False
        End If

        If Not Type.Equals(_info.Type) Then
            Return False
        End If

        _info = Nothing
        Return True

    End Function

#End Region

#Region " 公開プロパティ定義 "

    Public Property Installed() As String
        Get
            Return myInstalled
        End Get
        Set(ByVal value As String)
            myInstalled = value
        End Set
    End Property

    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal value As String)
            myType = value
        End Set
    End Property

#End Region

End Class
End Namespace
