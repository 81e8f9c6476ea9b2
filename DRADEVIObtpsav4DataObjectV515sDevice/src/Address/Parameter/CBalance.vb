' Holds four colour balance values for yellow, magenta, cyan and black as strings, each starting
' at "0", which XmlSerializer writes through the public properties under the Address.Parameter XML
' namespace. Copy gives an independent instance, Equals compares all four values, and SetDefault
' puts every value back to "0".
Namespace Address.Parameter
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV515s.Device.Address.Parameter")> _
    Public Class CBalance

        ''' <summary>
        ''' Kept as text rather than numbers, so any string assigned is stored and serialized
        ''' unchanged; nothing here checks that it is numeric.
        ''' </summary>
        Private myYellow As String
        Private myMagenta As String
        Private myCyan As String
        Private myBlack As String

        Public Property Yellow() As String
            Get
                Return Me.myYellow
            End Get
            Set(ByVal Value As String)
                Me.myYellow = Value
            End Set
        End Property

        Public Property Magenta() As String
            Get
                Return Me.myMagenta
            End Get
            Set(ByVal Value As String)
                Me.myMagenta = Value
            End Set
        End Property

        Public Property Cyan() As String
            Get
                Return Me.myCyan
            End Get
            Set(ByVal Value As String)
                Me.myCyan = Value
            End Set
        End Property

        Public Property Black() As String
            Get
                Return Me.myBlack
            End Get
            Set(ByVal Value As String)
                Me.myBlack = Value
            End Set
        End Property

        ''' <summary>
        ''' Every component starts at the text "0". SetDefault writes the same four values, so the
        ''' two must be changed together.
        ''' </summary>
        Public Sub New()
            Me.myYellow = "0"
            Me.myMagenta = "0"
            Me.myCyan = "0"
            Me.myBlack = "0"
        End Sub

        ''' <summary>
        ''' コピーの作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBalance

            ' New already sets each value to "0", and the assignments below then overwrite it.
            ' Strings are immutable, so sharing them leaves the copy independent of this instance.
            Dim objReturn As New CBalance

            With objReturn

                .Yellow = Me.Yellow
                .Magenta = Me.Magenta
                .Cyan = Me.Cyan
                .Black = Me.Black

            End With

            Return objReturn

        End Function

        ''' <summary>
        ''' メンバの比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBalance) As Boolean

            ' Uses ordinal, case-sensitive String.Equals and returns at the first mismatch, e.g.
            ' Yellow "10" against "010" gives False. objInfo must not be Nothing. This overload
            ' takes a CBalance, so calls made through an Object reference still use the inherited
            ' reference equality.
            With objInfo

                If Me.Yellow.Equals(.Yellow) = False Then
                    Return False
                End If

                If Me.Magenta.Equals(.Magenta) = False Then
                    Return False
                End If

                If Me.Cyan.Equals(.Cyan) = False Then
                    Return False
                End If

                If Me.Black.Equals(.Black) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()

            Me.myYellow = "0"
            Me.myMagenta = "0"
            Me.myCyan = "0"
            Me.myBlack = "0"

        End Sub

    End Class
End Namespace
