' Holds an X and a Y zoom ratio as text in an XML-serializable object typed XYZoom, both starting
' at "1". Copy duplicates both strings, SetDefault restores "1" to each, and Equals compares them
' as exact text.
Imports System.Xml.Serialization

Namespace Address.Parameter

    ''' <summary>
    ''' XY拡大率
    ''' </summary>
    <XmlType("XYZoom")> _
    Public Class CXYZoom

        ''' <summary>X</summary>
        Private myX As String = "1"
        ''' <summary>Y</summary>
        Private myY As String = "1"

        ''' <summary>X</summary>
        Public Property X() As String
            Get
                Return Me.myX
            End Get
            Set(ByVal value As String)
                Me.myX = value
            End Set
        End Property
        ''' <summary>Y</summary>
        Public Property Y() As String
            Get
                Return Me.myY
            End Get
            Set(ByVal value As String)
                Me.myY = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        '''  Copy機能
        ''' </summary>
        Public Function Copy() As CXYZoom
            ' オブジェクト生成
            Dim objInstance As New CXYZoom()
            With objInstance
                .X = Me.X
                .Y = Me.Y
            End With
            Return objInstance
        End Function

        ''' <summary>
        ''' オブジェクトの値を比較する処理
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CXYZoom) As Boolean
            Dim workObjInfo As CXYZoom
            workObjInfo = objInfo
            ' No numeric parsing is done here, so "1" and "1.0" count as different ratios.
            If (Not Me.X.Equals(workObjInfo.X)) Then
                Return False
            End If
            If (Not Me.Y.Equals(workObjInfo.Y)) Then
                Return False
            End If
            Return True
        End Function

        Public Sub SetDefault()
            ' Matches the field initializers, so a reset instance equals a new one.
            myX = "1"
            myY = "1"
        End Sub

    End Class
End Namespace
