
' Groups five card-attribute settings, one object per card kind, behind read/write properties.
' Every field starts as a new instance, so a default object already has all five parts. Copy
' builds a new holder from each part's own Copy. Equals checks the parts in the same fixed order
' and returns False at the first mismatch.
Namespace AdminSetting.Permanent.Parameter

    Public Class CCardAuthAttributeSetting


        ''' <summary>
        ''' Created eagerly so Copy and Equals can call into each part without a null check; a
        ''' setter that stores Nothing leaves those calls with no object to call on.
        ''' </summary>
        Private mySsfc As New CSsfc
        Private myLegicPid As New CLegicPid
        Private myMifarePid As New CMifarePid
        Private myHidIClass As New CHidIClass
        Private myFelicaPrivate As New CFelicaPrivate

        Public Property Ssfc() As CSsfc
            Get
                Return Me.mySsfc
            End Get
            Set(ByVal Value As CSsfc)
                Me.mySsfc = Value
            End Set
        End Property

        Public Property LegicPid() As CLegicPid
            Get
                Return Me.myLegicPid
            End Get
            Set(ByVal Value As CLegicPid)
                Me.myLegicPid = Value
            End Set
        End Property

        Public Property MifarePid() As CMifarePid
            Get
                Return Me.myMifarePid
            End Get
            Set(ByVal Value As CMifarePid)
                Me.myMifarePid = Value
            End Set
        End Property

        Public Property HidIClass() As CHidIClass
            Get
                Return Me.myHidIClass
            End Get
            Set(ByVal Value As CHidIClass)
                Me.myHidIClass = Value
            End Set
        End Property

        Public Property FelicaPrivate() As CFelicaPrivate
            Get
                Return Me.myFelicaPrivate
            End Get
            Set(ByVal Value As CFelicaPrivate)
                Me.myFelicaPrivate = Value
            End Set
        End Property

        Public Sub New()

        End Sub


        Public Function Copy() As CCardAuthAttributeSetting
            ' The new holder's default parts are replaced at once by the copies assigned below.
            Dim objCopy As New CCardAuthAttributeSetting()

            With objCopy
                .Ssfc = Me.Ssfc.Copy()
                .LegicPid = Me.LegicPid.Copy()
                .MifarePid = Me.MifarePid.Copy()
                .HidIClass = Me.HidIClass.Copy()
                .FelicaPrivate = Me.FelicaPrivate.Copy()
            End With
            Return objCopy
        End Function

        Public Function Equals(ByVal objInfo As CCardAuthAttributeSetting) As Boolean
            ' objInfo must not be Nothing. Each of its five parts is passed to the Equals of the
            ' matching part of this instance.
            With objInfo
                If Not Me.Ssfc.Equals(.Ssfc) Then Return False
                If Not Me.LegicPid.Equals(.LegicPid) Then Return False
                If Not Me.MifarePid.Equals(.MifarePid) Then Return False
                If Not Me.HidIClass.Equals(.HidIClass) Then Return False
                If Not Me.FelicaPrivate.Equals(.FelicaPrivate) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
