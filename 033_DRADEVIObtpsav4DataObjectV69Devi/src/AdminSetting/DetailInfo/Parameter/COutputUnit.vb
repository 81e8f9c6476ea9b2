' Represents one named output entry for XML serialization: a Name string and a COutputFunction
' written as a Function element. The constructor supplies an empty name and a new function object,
' so Copy and Equals can use both members directly. Each method handles the name first and the
' function second.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    <XmlType(TypeName:="Output")> Public Class COutputUnit

        Private myName As String
        Private myOutputFunction As COutputFunction

        '[R/W]Name
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        '[R/W]Function
        <XmlElement(ElementName:="Function")> Public Property OutputFunction() As COutputFunction
            Get
                Return Me.myOutputFunction
            End Get
            Set(ByVal value As COutputFunction)
                Me.myOutputFunction = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor. The defaults remain for any
        ''' element absent from the XML.
        ''' </summary>
        Public Sub New()
            myName = ""
            myOutputFunction = New COutputFunction()
        End Sub

        ''' <summary>今のインスタンスのコピーを生成する</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COutputUnit

            Dim objNewInstance As New COutputUnit
            With objNewInstance
                .Name = Me.Name
                ' The function member is taken from COutputFunction.Copy rather than sharing this
                ' unit's reference.
                .OutputFunction = Me.OutputFunction.Copy()
            End With
            Return objNewInstance

        End Function

        ''' <summary>オブジェクトが引数のものと等しいかどうか返す</summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:等しい</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As COutputUnit) As Boolean

            ' objInfo must not be Nothing, and neither may either Name. Comparison is ordinal, so
            ' "A" against "a" returns False.
            With objInfo
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.OutputFunction.Equals(.OutputFunction) Then Return False
            End With
            Return True

        End Function

    End Class
End Namespace
