' Aggregates five card-format settings objects, each created with the instance. Copy builds a new
' instance whose five children come from their own Copy methods. Equals walks the children in
' declaration order and returns False at the first one whose Equals fails. The class holds no
' other state, so its equality is exactly the five child comparisons taken together.
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' カード認証属性設定
    ''' </summary>
    Public Class CCardAuthAttributeSetting

        ''' <summary>
        ''' Each field starts as a new object, so a getter returns Nothing only after a caller
        ''' assigns it. Copy and Equals call into every child and would throw on Nothing.
        ''' </summary>
        Private mySsfc As New CSsfc
        ''' <summary>
        ''' SSFC設定
        ''' </summary>
        Public Property Ssfc() As CSsfc
            Get
                Return Me.mySsfc
            End Get
            Set(ByVal Value As CSsfc)
                Me.mySsfc = Value
            End Set
        End Property

        Private myLegicPid As New CLegicPid
        ''' <summary>
        ''' LEGIC-PID設定
        ''' </summary>
        Public Property LegicPid() As CLegicPid
            Get
                Return Me.myLegicPid
            End Get
            Set(ByVal Value As CLegicPid)
                Me.myLegicPid = Value
            End Set
        End Property

        Private myMifarePid As New CMifarePid
        ''' <summary>
        ''' MIFARE-PID設定
        ''' </summary>
        Public Property MifarePid() As CMifarePid
            Get
                Return Me.myMifarePid
            End Get
            Set(ByVal Value As CMifarePid)
                Me.myMifarePid = Value
            End Set
        End Property

        Private myHidIClass As New CHidIClass
        ''' <summary>
        ''' HID iCLASS設定
        ''' </summary>
        Public Property HidIClass() As CHidIClass
            Get
                Return Me.myHidIClass
            End Get
            Set(ByVal Value As CHidIClass)
                Me.myHidIClass = Value
            End Set
        End Property

        Private myFelicaPrivate As New CFelicaPrivate
        ''' <summary>
        ''' FeliCa設定
        ''' </summary>
        Public Property FelicaPrivate() As CFelicaPrivate
            Get
                Return Me.myFelicaPrivate
            End Get
            Set(ByVal Value As CFelicaPrivate)
                Me.myFelicaPrivate = Value
            End Set
        End Property


        ''' <summary>
        ''' Reads through the property getters, so a child replaced through a setter is the one that
        ''' gets copied.
        ''' </summary>
        Public Function Copy() As CCardAuthAttributeSetting
            Dim objReturn As New CCardAuthAttributeSetting

            With objReturn
                .Ssfc = Me.Ssfc.Copy()
                .LegicPid = Me.LegicPid.Copy()
                .MifarePid = Me.MifarePid.Copy()
                .HidIClass = Me.HidIClass.Copy()
                .FelicaPrivate = Me.FelicaPrivate.Copy()

            End With

            Return objReturn
        End Function


        ''' <summary>
        ''' This is a typed overload, so an argument typed as Object goes to Object.Equals instead.
        ''' A Nothing argument throws NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCardAuthAttributeSetting) As Boolean

            With objInfo

                If Me.Ssfc.Equals(.Ssfc) = False Then Return False
                If Me.LegicPid.Equals(.LegicPid) = False Then Return False
                If Me.MifarePid.Equals(.MifarePid) = False Then Return False
                If Me.HidIClass.Equals(.HidIClass) = False Then Return False
                If Me.FelicaPrivate.Equals(.FelicaPrivate) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' nothing.
        End Sub

    End Class
End Namespace
