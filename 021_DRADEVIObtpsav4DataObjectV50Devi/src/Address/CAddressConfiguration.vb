' Carries three string settings, Support, MaxValue and UserEdit, with a value copy and a
' field-by-field comparison. The constructor sets all three to empty strings, so Copy and Equals
' can call methods on them without null checks.
Namespace Address

    ''' <summary>
    ''' 宛先数対応情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV50.Device.Address")> _
    Public Class CAddressConfiguration

        Private mySupport As String

        Private myMaxValue As String

        Private myUserEdit As String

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

        Public Property UserEdit() As String
            Get
                Return Me.myUserEdit
            End Get
            Set(ByVal Value As String)
                Me.myUserEdit = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ

        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            MyBase.New()

            ' Empty strings rather than Nothing, so Equals can call Support.Equals on a freshly
            ' built instance.
            Me.mySupport = ""

            Me.myMaxValue = ""

            Me.myUserEdit = ""

        End Sub

        ''' <summary>
        ''' 複製メソッド

        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAddressConfiguration

            Dim objResult As New CAddressConfiguration()

            With objResult

                ' Strings are immutable, so sharing the same string values between the two
                ' instances keeps them independent.
                .Support = Me.Support

                .MaxValue = Me.MaxValue

                .UserEdit = Me.UserEdit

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
        Public Overloads Function [Equals](ByVal objInfo As CAddressConfiguration) As Boolean

            ' A Nothing objInfo throws NullReferenceException inside the With block. Fields are
            ' compared ordinally in order, and the first mismatch returns False.
            With objInfo

                ' Me.Support must be non-null. The constructor ensures this unless a caller later
                ' stores Nothing through the property.
                If Me.Support.Equals(.Support) = False Then Return False

                If Me.MaxValue.Equals(.MaxValue) = False Then Return False

                If Me.UserEdit.Equals(.UserEdit) = False Then Return False

            End With

            Return True

        End Function

    End Class

End Namespace
