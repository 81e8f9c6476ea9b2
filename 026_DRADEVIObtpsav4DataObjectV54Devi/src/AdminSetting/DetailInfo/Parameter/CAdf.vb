Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
''' <summary>
''' The XML type name is "Adf", so the serialized form follows this string rather than the class
''' name.
''' </summary>
<XmlType("Adf")> _
Public Class CAdf

#Region "Properties"

    Private myInstalled As String = ""
    Public Property Installed() As String
        Get
            Return myInstalled
        End Get
        Set(ByVal Value As String)
            myInstalled = Value
        End Set
    End Property

    Private myType As String = ""
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property


#End Region


#Region "Methods"
    ''' <summary>
    ''' Dataobjectの等価性メソッド
    ''' </summary>
    ''' <param name="objInfo">CuseになるオブジェクトType</param>
    ''' <returns>True:一致  False:不一致</returns>
    ''' <remarks>If match properties both A & B properties return true.</remarks>
    Public Function Equals(ByVal objInfo As CAdf) As Boolean
        ' This expects objInfo, Installed and Type to be non-Nothing. Both strings are compared
        ' ordinal and case-sensitive.
        With objInfo
            If Not Installed.Equals(.Installed) Then
                Return False
            ElseIf Not Type.Equals(.Type) Then
                Return False
            Else
                Return True
            End If
        End With
    End Function

    ''' <summary>
    ''' インスタンスのコピーメソッド
    ''' </summary>
    ''' <returns>インスタンス</returns>
    ''' <remarks>If create instance from this constructor, you can automaticaly copy instance.</remarks>
    Public Function Copy() As CAdf
        Dim objInfo As New CAdf

        With objInfo
            .Installed = Installed
            .Type = Type
        End With

        Return objInfo
    End Function
#End Region
End Class
End Namespace
