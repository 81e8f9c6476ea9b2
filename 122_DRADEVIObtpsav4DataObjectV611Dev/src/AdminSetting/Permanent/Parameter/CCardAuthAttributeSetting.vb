' Groups eight card attribute settings, one object per card type, each created new when the
' instance is built. Copy replaces every member with the result of that member's own Copy. Equals
' compares the five earlier members and then MiFareE, HidIClassE and HidiClassSeos, returning
' False at the first member whose own Equals fails. No member is checked for Nothing, so assigning
' Nothing through a setter makes Copy and Equals throw.
Namespace AdminSetting.Permanent.Parameter

    Public Class CCardAuthAttributeSetting

        ''' <summary>
        ''' Each member gets its own new object here, so a new instance can be copied, compared or
        ''' serialized without further setup.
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
            Set(ByVal value As CSsfc)
                Me.mySsfc = value
            End Set
        End Property
        Public Property LegicPid() As CLegicPid
            Get
                Return Me.myLegicPid
            End Get
            Set(ByVal value As CLegicPid)
                Me.myLegicPid = value
            End Set
        End Property

        Public Property MifarePid() As CMifarePid
            Get
                Return Me.myMifarePid
            End Get
            Set(ByVal value As CMifarePid)
                Me.myMifarePid = value
            End Set
        End Property

        Public Property HidIClass() As CHidIClass
            Get
                Return Me.myHidIClass
            End Get
            Set(ByVal value As CHidIClass)
                Me.myHidIClass = value
            End Set
        End Property

        Public Property FelicaPrivate() As CFelicaPrivate
            Get
                Return Me.myFelicaPrivate
            End Get
            Set(ByVal value As CFelicaPrivate)
                Me.myFelicaPrivate = value
            End Set
        End Property

        ''' <summary>
        ''' These three fields are declared after the properties, but their initialisers still run
        ''' with the others when an instance is constructed, before the constructor body, so they
        ''' are never Nothing on a new instance.
        ''' </summary>
        Private myMiFareE As New CMiFareE
        Private myHidIClassE As New CHidIClassE
        Private myHidIClassSeos As New CHidiClassSeos

        Public Property MiFareE() As CMiFareE
            Get
                Return Me.myMiFareE
            End Get
            Set(ByVal value As CMiFareE)
                Me.myMiFareE = value
            End Set
        End Property

        Public Property HidIClassE() As CHidIClassE
            Get
                Return Me.myHidIClassE
            End Get
            Set(ByVal value As CHidIClassE)
                Me.myHidIClassE = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer names the element after the property, HidiClassSeos, not after the backing
        ''' field myHidIClassSeos.
        ''' </summary>
        Public Property HidiClassSeos() As CHidiClassSeos
            Get
                Return Me.myHidIClassSeos
            End Get
            Set(ByVal value As CHidiClassSeos)
                Me.myHidIClassSeos = value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CCardAuthAttributeSetting
            Dim objNewInstance As New CCardAuthAttributeSetting()

            ' The three later members are copied after the first five, each through its own Copy,
            ' so the new instance holds no reference to Me's member objects unless a member's Copy
            ' returns one.
            With objNewInstance
                .Ssfc = Me.Ssfc.Copy()
                .LegicPid = Me.LegicPid.Copy()
                .MifarePid = Me.MifarePid.Copy()
                .HidIClass = Me.HidIClass.Copy()
                .FelicaPrivate = Me.FelicaPrivate.Copy()
                .MiFareE = Me.MiFareE.Copy()
                .HidIClassE = Me.HidIClassE.Copy()
                .HidiClassSeos = Me.HidiClassSeos.Copy()
            End With

            Return objNewInstance
        End Function

        Public Shadows Function Equals(ByVal objInfo As CCardAuthAttributeSetting) As Boolean
            ' objInfo must not be Nothing; the result is True only when all eight member
            ' comparisons succeed, and because the method is Shadows, Object.Equals callers get
            ' reference equality instead.
            With objInfo
                If Not Me.Ssfc.Equals(.Ssfc) Then
                    Return False
                End If
                If Not Me.LegicPid.Equals(.LegicPid) Then
                    Return False
                End If
                If Not Me.MifarePid.Equals(.MifarePid) Then
                    Return False
                End If
                If Not Me.HidIClass.Equals(.HidIClass) Then
                    Return False
                End If
                If Not Me.FelicaPrivate.Equals(.FelicaPrivate) Then
                    Return False
                End If
                If Not Me.MiFareE.Equals(.MiFareE) Then
                    Return False
                End If
                If Not Me.HidIClassE.Equals(.HidIClassE) Then
                    Return False
                End If
                If Not Me.HidiClassSeos.Equals(.HidiClassSeos) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

End Namespace
