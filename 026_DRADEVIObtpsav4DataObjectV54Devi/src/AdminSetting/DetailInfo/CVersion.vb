Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo
''' <summary>
''' This is serialized under the type name "Version", so stored XML depends on this string, not on
''' the class name.
''' </summary>
<XmlType("Version")> _
Public Class CVersion


#Region "Properties"


    Private myName As String = ""
    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal Value As String)
            myName = Value
        End Set
    End Property

    Private myCode As String = ""
    Public Property Code() As String
        Get
            Return myCode
        End Get
        Set(ByVal Value As String)
            myCode = Value
        End Set
    End Property

#End Region

#Region "Methods"
    ''' <summary>
    ''' インスタンスのコピーメソッド
    ''' </summary>
    ''' <returns>インスタンスのコピー</returns>
    ''' <remarks>If create instance from this constructor, you can automaticaly copy instance.</remarks>
    Public Function Copy() As CVersion
        Dim objVersion As New CVersion

        With objVersion
            .Name = Name
            .Code = Code
        End With
        Return objVersion
    End Function

    ''' <summary>
    ''' Dataobjectの等価性メソッド
    ''' </summary>
    ''' <param name="objInfo">CuseになるオブジェクトType</param>
    ''' <returns>True:一致  False:不一致</returns>
    ''' <remarks>If match properties both A & B properties return true.</remarks>
    Public Function Equals(ByVal objInfo As CVersion) As Boolean
        ' This expects objInfo, Name and Code to be non-Nothing. Both strings are compared ordinal
        ' and case-sensitive.
        With objInfo
            If Not Name.Equals(.Name) Then
                Return False
            ElseIf Not Code.Equals(.Code) Then
                Return False
            Else
                Return True
            End If
        End With
    End Function

#End Region

End Class
End Namespace
