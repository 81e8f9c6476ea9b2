' Holds two strings, Installed and Type, both empty by default, with a Copy that duplicates them
' and an Equals that compares them ordinally. XmlType names the serialized type Adf. Nothing is
' parsed; values are stored as given.
Option Explicit On

Imports System.Xml.Serialization
Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' ------【CAdf】-------------------------------------------------------
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("Adf")> _
    Public Class CAdf
        Private myInstalled As String
        Private myType As String

        Public Sub New()

            ' Empty defaults let Equals call Installed.Equals and Type.Equals on a fresh instance
            ' without a Nothing check.
            myInstalled = ""
            myType = ""

        End Sub

#Region "Installed"
        ''' <summary>
        ''' Installed
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Installed() As String
            Get
                Return myInstalled
            End Get
            Set(ByVal Value As String)
                myInstalled = Value
            End Set
        End Property
#End Region

#Region "Type"
        ''' <summary>
        ''' Type
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
#End Region

#Region "Copy"
        ''' <summary>
        ''' Item.ADFクラスをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAdf
            ' Both values are immutable strings, so the copy stays fully independent of this
            ' instance.
            Dim [myClass] As New CAdf
            With [myClass]
                .Installed = Me.Installed
                .Type = Me.Type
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
        Public Overloads Function Equals(ByVal objInfo As CAdf) As Boolean
            ' Returns False as soon as Installed differs, otherwise decides on Type; the
            ' comparison is case sensitive. objInfo must not be Nothing, and neither may this
            ' instance's values.
            With objInfo
                If Not Me.Installed.Equals(.Installed) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
