' Holds settings for creating a binding: an Enable flag, a Direction object, a Width and a
' ReduceShift value, with everything except Direction kept as text. The constructor sets the three
' strings to empty and creates a fresh CDirection, so no member is Nothing after construction.
' Copy and Equals walk the members in the same order and hand the direction part to CDirection's
' own Copy and Equals.
Namespace Address.Parameter
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CBindCreate
        Private myEnable As String
        Private myDirection As CDirection
        Private myWidth As String
        Private myReduceShift As String

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Direction() As CDirection
            Get
                Return Me.myDirection
            End Get
            Set(ByVal Value As CDirection)
                Me.myDirection = Value
            End Set
        End Property

        Public Property Width() As String
            Get
                Return Me.myWidth
            End Get
            Set(ByVal Value As String)
                Me.myWidth = Value
            End Set
        End Property

        Public Property ReduceShift() As String
            Get
                Return Me.myReduceShift
            End Get
            Set(ByVal Value As String)
                Me.myReduceShift = Value
            End Set
        End Property

        ''' <summary>
        ''' Empty strings rather than Nothing, so Equals and Copy can call methods on every member
        ''' of a freshly built instance.
        ''' </summary>
        Public Sub New()
            Me.myEnable = ""
            Me.myDirection = New CDirection
            Me.myWidth = ""
            Me.myReduceShift = ""
        End Sub

        ''' <summary>
        ''' コピーの作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBindCreate

            Dim objReturn As New CBindCreate

            With objReturn

                .Enable = Me.Enable
                ' Direction is the only object member, so the new instance receives the result of
                ' Direction.Copy() rather than this instance's reference.
                .Direction = Me.Direction.Copy()
                .Width = Me.Width
                .ReduceShift = Me.ReduceShift

            End With

            Return objReturn

        End Function

        ''' <summary>
        ''' メンバの比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBindCreate) As Boolean

            With objInfo

                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If

                ' Comparing the direction is left to CDirection.Equals. A Direction set to Nothing
                ' through the property raises an error at this point.
                If Me.Direction.Equals(.Direction) = False Then
                    Return False
                End If

                If Me.Width.Equals(.Width) = False Then
                    Return False
                End If

                If Me.ReduceShift.Equals(.ReduceShift) = False Then
                    Return False
                End If

            End With

            Return True

        End Function
    End Class
End Namespace
