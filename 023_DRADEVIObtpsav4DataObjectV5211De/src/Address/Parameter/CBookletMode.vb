Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' 小冊子出力情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV5211.Device.Address.Parameter")> _
    Public Class CBookletMode


#Region "Fields"
        ''' <summary>小冊子機能の使用状態</summary>
        Private myBooklet As String
        ''' <summary>小冊子の製本位置</summary>
        Private myBindDirection As String
#End Region

#Region " Propery "

        ''' <summary>
        ''' Both settings default to empty strings and are stored unchecked. This class defines no
        ''' constants that limit their values.
        ''' </summary>
        Public Property Booklet() As String
            Get
                Return Me.myBooklet
            End Get
            Set(ByVal Value As String)
                Me.myBooklet = Value
            End Set
        End Property

        Public Property BindDirection() As String
            Get
                Return Me.myBindDirection
            End Get
            Set(ByVal Value As String)
                Me.myBindDirection = Value
            End Set
        End Property
#End Region

#Region " Constructor "
        Public Sub New()
            Me.myBooklet = ""
            Me.myBindDirection = ""
        End Sub
#End Region

#Region " Method "
        Public Function Copy() As CBookletMode
            Dim objInfo As New CBookletMode

            With objInfo
                .Booklet = Me.Booklet
                .BindDirection = Me.BindDirection
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Both strings are compared exactly, case included. objInfo must not be Nothing, and a
        ''' Nothing field on this side throws NullReferenceException. Callers going through
        ''' Object.Equals do not reach this overload.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBookletMode) As Boolean

            With objInfo
                If Not Me.Booklet.Equals(.Booklet) Then
                    Return False
                End If

                If Not Me.BindDirection.Equals(.BindDirection) Then
                    Return False
                End If
            End With

            Return True

        End Function

#End Region

    End Class
End Namespace
