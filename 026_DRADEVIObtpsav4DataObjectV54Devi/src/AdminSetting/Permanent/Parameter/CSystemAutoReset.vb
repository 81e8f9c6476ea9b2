Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' リセットモードフラグクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSystemAutoReset

        ''' <summary>
        ''' Enable holds the text "True" or "False", not the On/Off values used by other flags.
        ''' </summary>
        Private myEnable As String
        Private myDefault As String
        Private myTime As String


        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property DefaultInfo() As String
            Get
                Return myDefault
            End Get
            Set(ByVal Value As String)
                myDefault = Value
            End Set
        End Property

        Public Property Time() As String
            Get
                Return myTime
            End Get
            Set(ByVal value As String)
                myTime = value
            End Set
        End Property


        ''' <summary>
        ''' Enable starts as "False"; DefaultInfo and Time start empty rather than Nothing, so
        ''' Equals can compare a fresh instance.
        ''' </summary>
        Public Sub New()
            myEnable = "False"
            myDefault = ""
            myTime = ""
        End Sub

        ''' <summary>
        ''' Copies each field. Strings are immutable, so sharing them with the source cannot link
        ''' the two objects.
        ''' </summary>
        Public Function Copy() As CSystemAutoReset
            Dim objNewInstance As New CSystemAutoReset()
            With objNewInstance
                .Enable = Me.Enable
                .DefaultInfo = Me.DefaultInfo
                .Time = Me.Time
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' This overloads Equals and does not override it, so Object.Equals and list lookups still
        ''' compare by reference. objInfo and all three fields must be non-null. Text is compared
        ''' exactly and case-sensitively.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSystemAutoReset) As Boolean
            Dim objTarget As CSystemAutoReset = objInfo
            If Not Me.Enable.Equals(objTarget.Enable) Then
                Return False
            End If
            If Not Me.DefaultInfo.Equals(objTarget.DefaultInfo) Then
                Return False
            End If
            If Not Me.Time.Equals(objTarget.Time) Then
                Return False
            End If
            objTarget = Nothing
            Return True
        End Function


    End Class

End Namespace
