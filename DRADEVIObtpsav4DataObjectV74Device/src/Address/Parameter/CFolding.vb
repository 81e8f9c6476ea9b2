Option Explicit On 
Option Strict On

Imports System.Xml.Serialization

Namespace Address.Parameter

    ''' <summary>
    ''' A fold setting made of two text values. It has no SetDefault, so both values start as "".
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Folding")> _
    Public Class CFolding
        Private myEnable As String = ""
        Private myType As String = ""

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Public Sub New()
        End Sub
        ''' <summary>全てのプロパティをコピーする</summary>
        Public Function Copy() As CFolding
            Dim [myClass] As New CFolding
            With [myClass]
                .Enable = Enable
                .Type = Type
            End With
            Return [myClass]
        End Function
        ''' <summary>全てのプロパティを比較する（オーバーロード）</summary>
        Public Overloads Function Equals(ByVal objInfo As CFolding) As Boolean
            ' Passing Nothing throws NullReferenceException.
            Dim obj As CFolding = objInfo

            ' Enable is compared as raw text, so "True" and "true" count as different.
            If Enable.Equals(obj.Enable) = False Then Return False
            If Type.Equals(obj.Type) = False Then Return False

            Return True
        End Function
    End Class

End Namespace
