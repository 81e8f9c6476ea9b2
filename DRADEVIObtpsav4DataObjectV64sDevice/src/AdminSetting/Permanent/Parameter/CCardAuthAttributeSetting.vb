' Groups five card attribute settings into one value object, one child object per card kind. The
' constructor creates a default instance for each slot. Copy builds a new holder and replaces
' every slot with that child's own Copy result. Equals compares the five children in declaration
' order and stops at the first one that reports a difference, so equality details live in the
' child types.
Namespace AdminSetting.Permanent.Parameter
Public Class CCardAuthAttributeSetting

#Region "<<Const>>"

#End Region

#Region "<<Variable>>"
    Private mySsfc As CSsfc
    Private myLegicPid As CLegicPid
    Private myMifarePid As CMifarePid
    Private myHidIClass As CHidIClass
    Private myFelicaPrivate As CFelicaPrivate
#End Region

#Region "<<Properties>>"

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

#End Region

#Region "<<Constructor>>"
    ''' <summary>
    ''' All five slots start non-Nothing, which Copy and Equals rely on because both call members on
    ''' each child without a check; assigning Nothing through a setter breaks that.
    ''' </summary>
    Public Sub New()
        Me.mySsfc = New CSsfc
        Me.myLegicPid = New CLegicPid
        Me.myMifarePid = New CMifarePid
        Me.myHidIClass = New CHidIClass
        Me.myFelicaPrivate = New CFelicaPrivate
    End Sub
#End Region

#Region "<<Methods>>"
    Public Function Copy() As CCardAuthAttributeSetting
        Dim objCopy As New CCardAuthAttributeSetting
        With objCopy
            .Ssfc = Me.Ssfc.Copy()
            .LegicPid = Me.LegicPid.Copy()
            .MifarePid = Me.MifarePid.Copy()
            .HidIClass = Me.HidIClass.Copy()
            .FelicaPrivate = Me.FelicaPrivate.Copy()
        End With
        Copy = objCopy
    End Function

    ''' <summary>
    ''' This is an overload, not an override, so code holding these objects as Object still reaches
    ''' Object.Equals, which compares references.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCardAuthAttributeSetting) As Boolean
        With objInfo
            If Not Me.Ssfc.Equals(.Ssfc) Then Return False
            If Not Me.LegicPid.Equals(.LegicPid) Then Return False
            If Not Me.MifarePid.Equals(.MifarePid) Then Return False
            If Not Me.HidIClass.Equals(.HidIClass) Then Return False
            If Not Me.FelicaPrivate.Equals(.FelicaPrivate) Then Return False
        End With
        Return True
    End Function
#End Region

#Region "<<Enum>>"

#End Region

End Class
End Namespace
