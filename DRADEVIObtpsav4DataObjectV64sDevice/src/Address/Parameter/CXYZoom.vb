' Holds horizontal and vertical zoom factors as strings. Both are "1" after construction or after
' SetDefault, and Copy and Equals work member by member.
Imports System.Xml.Serialization
Namespace Address.Parameter
    <XmlType(TypeName:="XYZoom")> _
    Public Class CXYZoom


#Region "プロパティ"
        Private myX As String
        Private myY As String
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal Value As String)
                myX = Value
            End Set
        End Property
        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal Value As String)
                myY = Value
            End Set
        End Property
#End Region


#Region "コンストラクタ"

        Public Sub New()
            myX = "1"
            myY = "1"
        End Sub

#End Region


#Region "メソッド"


        ''' <summary>
        ''' Strings are immutable, so copying the two references gives an independent copy.
        ''' </summary>
        Public Function Copy() As CXYZoom
            Dim objInfo As New CXYZoom
            With objInfo
                .X = X
                .Y = Y
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares the texts, not numbers, so X "1" and X "1.0" count as different. objInfo must
        ''' not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CXYZoom) As Boolean
            With objInfo
                If Not X.Equals(.X) Then Return False
                If Not Y.Equals(.Y) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Sets the same values as the constructor, so the two must be kept in step.
        ''' </summary>
        Public Sub SetDefault()
            myX = "1"
            myY = "1"
        End Sub

#End Region

    End Class
End Namespace
