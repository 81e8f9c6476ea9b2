' Carries the Support and MaxValue strings, starting as empty strings, with a field-by-field Copy
' and an ordinal Equals overload.
Namespace Address

    ''' <summary>
    ''' コピー数対応情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV50.Device.Address")> _
    Public Class CCopyConfiguration

        Private mySupport As String

        Private myMaxValue As String

        Public Property Support() As String
            Get
                Return Me.mySupport
            End Get
            Set(ByVal Value As String)
                Me.mySupport = Value
            End Set
        End Property

        Public Property MaxValue() As String
            Get
                Return Me.myMaxValue
            End Get
            Set(ByVal Value As String)
                Me.myMaxValue = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ

        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            MyBase.New()

            ' Empty rather than Nothing, so Equals can call Support.Equals on a fresh instance.
            Me.mySupport = ""

            Me.myMaxValue = ""

        End Sub

        ''' <summary>
        ''' 複製メソッド

        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCopyConfiguration

            Dim objResult As New CCopyConfiguration()

            With objResult

                .Support = Me.Support

                .MaxValue = Me.MaxValue

            End With

            Return objResult

        End Function

        ''' <summary>
        ''' 同一性比較メソッド

        ''' </summary>
        ''' <param name="objInfo">比較対象

        ''' </param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function [Equals](ByVal objInfo As CCopyConfiguration) As Boolean

            ' objInfo must not be Nothing. Support is checked before MaxValue, and the first
            ' differing field ends the comparison with False.
            With objInfo

                ' This Equals is an overload for its own type only, so list lookups that call
                ' Equals(Object) do not reach it.
                If Me.Support.Equals(.Support) = False Then Return False

                If Me.MaxValue.Equals(.MaxValue) = False Then Return False

            End With

            Return True

        End Function

    End Class

End Namespace
