' Models one output unit as a name plus a nested COutputFunction, serialized as an Output element
' whose function appears under the element name Function. The constructor creates the nested
' object so it is not Nothing at first, Copy duplicates it through COutputFunction.Copy, and
' Equals checks the name and then delegates to COutputFunction.Equals.
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' ------【COutputUnit】-------------------------------------------------------
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("Output")> _
    Public Class COutputUnit
        Private myName As String
        Private myOutputFunction As COutputFunction

        Public Sub New()

            myName = ""
            ' Creating the nested object here lets Copy and Equals call its methods on a new
            ' instance without a NullReferenceException.
            myOutputFunction = New COutputFunction()

        End Sub

#Region "Name"
        ''' <summary>
        ''' 名前（出力ユニットの種類）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
#End Region


#Region "OutputFunction"
        ''' <summary>
        ''' 出力機能
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Function")> _
        Public Property OutputFunction() As COutputFunction
            Get
                Return myOutputFunction
            End Get
            Set(ByVal Value As COutputFunction)
                myOutputFunction = Value
            End Set
        End Property
#End Region

#Region "Copy"
        ''' <summary>
        ''' Item.出力ユニットクラスをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COutputUnit
            Dim [myClass] As New COutputUnit
            With [myClass]
                .Name = Me.Name
                ' The clone receives whatever COutputFunction.Copy returns rather than this unit's
                ' own function object.
                .OutputFunction = Me.OutputFunction.Copy()
            End With
            Return [myClass]
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Item.オブジェクト同値を行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True：同値、False：非同値</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As COutputUnit) As Boolean
            ' Overloads keeps the inherited Object.Equals(Object) alongside this one; an argument
            ' typed as COutputUnit selects this version. A name mismatch returns False before the
            ' nested comparison runs.
            With objInfo
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.OutputFunction.Equals(.OutputFunction) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
