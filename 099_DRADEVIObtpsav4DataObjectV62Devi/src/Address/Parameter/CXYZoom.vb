' Holds X and Y zoom factors as strings, each defaulting to "1", and is serialized to XML as the
' XYZoom type. Copy, Equals and SetDefault work on the two strings directly. Nothing parses them
' as numbers, so "1" and "1.0" count as different values.
Imports System.Xml.Serialization
Namespace Address.Parameter
    ''' <summary>
    ''' X Y 拡大率
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="XYZoom")> _
    Public Class CXYZoom
        ''' <summary>
        ''' Both factors start as "1". SetDefault restores the same values, so a reset instance is
        ''' equal to a new one.
        ''' </summary>
        Private myX As String = "1"
        Private myY As String = "1"
        ''' <summary>
        ''' Xの拡大率
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property X() As String
            Set(ByVal value As String)
                myX = value
            End Set
            Get
                Return myX
            End Get
        End Property
        ''' <summary>
        ''' Yの拡大率
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Y() As String
            Set(ByVal value As String)
                myY = value
            End Set
            Get
                Return myY
            End Get
        End Property
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CXYZoom
            ' The new instance starts at "1" for both factors, which are then overwritten with
            ' this instance's strings.
            Dim wTarget As CXYZoom = New CXYZoom()

            With wTarget
                .X = Me.X
                .Y = Me.Y
            End With

            Return wTarget
        End Function
        ''' <summary>
        ''' 等しいかチェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CXYZoom) As Boolean
            ' objInfo must not be Nothing. X and Y are compared as text with ordinal
            ' String.Equals. X is checked first, and a mismatch there returns False without
            ' looking at Y.
            Dim wOtherPart As CXYZoom = objInfo

            If Not (Me.X.Equals(wOtherPart.X)) Then
                Return (False)
            End If
            If Not (Me.Y.Equals(wOtherPart.Y)) Then
                Return (False)
            End If

            wOtherPart = Nothing

            Return (True)
        End Function
        ''' <summary>
        ''' 規定値を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myX = "1"
            myY = "1"
        End Sub
    End Class
End Namespace
