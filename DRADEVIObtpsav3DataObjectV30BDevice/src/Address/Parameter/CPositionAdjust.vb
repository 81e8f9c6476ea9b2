' Groups a horizontal and a vertical adjustment object into one serializable element. The
' constructor creates both objects. Copy asks each for its own Copy, and Equals checks Horizontal
' and then Vertical. SetDefault resets the existing pair in place, so Copy, Equals and SetDefault
' all need both references to be non-Nothing.
Option Explicit On
Option Strict On

Namespace Address.Parameter
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CPositionAdjust

        ''' <summary>
        ''' Horizontal
        ''' </summary>
        Private myHorizontal As CHorizontal
        Public Property Horizontal() As CHorizontal
            Get
                Return myHorizontal
            End Get
            Set(ByVal Value As CHorizontal)
                myHorizontal = Value
            End Set
        End Property

        ''' <summary>
        ''' Vertical
        ''' </summary>
        Private myVertical As CVertical
        Public Property Vertical() As CVertical
            Get
                Return myVertical
            End Get
            Set(ByVal Value As CVertical)
                myVertical = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ　初期化
        ''' </summary>
        Public Sub New()
            ' Both objects are created here so Copy, Equals and SetDefault can call into them
            ' without null checks. XmlSerializer runs this constructor before filling properties
            ' from the XML.
            myHorizontal = New CHorizontal
            myVertical = New CVertical
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>オブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function Copy() As CPositionAdjust
            Dim obj As New CPositionAdjust
            With obj
                .Horizontal = Horizontal.Copy
                .Vertical = Vertical.Copy
            End With
            Copy = obj
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <returns>一致ならTrue</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CPositionAdjust) As Boolean
            With objInfo
                If Not Horizontal.Equals(.Horizontal) Then
                    Return False
                End If
                If Not Vertical.Equals(.Vertical) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' 初期化
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub SetDefault()

            ' Resets the held objects rather than creating new ones, so a caller holding
            ' Horizontal or Vertical sees the change.
            myHorizontal.SetDefault()
            myVertical.SetDefault()

        End Sub

    End Class
End Namespace
