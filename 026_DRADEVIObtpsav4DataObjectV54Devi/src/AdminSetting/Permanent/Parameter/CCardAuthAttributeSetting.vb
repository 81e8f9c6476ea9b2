' Collects five card attribute objects: Ssfc, LegicPid, MifarePid, HidIClass and FelicaPrivate,
' each of its own class. Copy builds a new instance and replaces each default child with that
' child's Copy. Equals walks the same five in the same order and returns False at the first child
' whose Equals fails. The class holds no values of its own, so its copy depth and equality rules
' are exactly those of the five child classes.
Namespace AdminSetting.Permanent.Parameter
    Public Class CCardAuthAttributeSetting
#Region "Member Variable"
        ''' <summary>
        ''' Every child starts as a new instance, so a fresh object can be copied and compared at
        ''' once. Replacing a child with Nothing through its setter makes both Copy and Equals throw
        ''' NullReferenceException.
        ''' </summary>
        Private mySsfc As New CSsfc
        Private myLegicPid As New CLegicPid
        Private myMifarePid As New CMifarePid
        Private myHidIClass As New CHidIClass
        Private myFelicaPrivate As New CFelicaPrivate
#End Region

#Region "Property"
        '----------------------------------------------------------------------------------------------------
        '　機能：Ssfc
        '----------------------------------------------------------------------------------------------------
        Public Property Ssfc() As CSsfc
            Get
                Return Me.mySsfc
            End Get
            Set(ByVal Value As CSsfc)
                ' The setter stores the reference it is given, so the caller and this object share
                ' the same CSsfc until one of them replaces it. An independent value has to come
                ' from Copy.
                Me.mySsfc = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：LegicPid
        '----------------------------------------------------------------------------------------------------
        Public Property LegicPid() As CLegicPid
            Get
                Return Me.myLegicPid
            End Get
            Set(ByVal Value As CLegicPid)
                Me.myLegicPid = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：MifarePid
        '----------------------------------------------------------------------------------------------------
        Public Property MifarePid() As CMifarePid
            Get
                Return Me.myMifarePid
            End Get
            Set(ByVal Value As CMifarePid)
                Me.myMifarePid = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：HidIClass
        '----------------------------------------------------------------------------------------------------
        Public Property HidIClass() As CHidIClass
            Get
                Return Me.myHidIClass
            End Get
            Set(ByVal Value As CHidIClass)
                Me.myHidIClass = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：FelicaPrivate
        '----------------------------------------------------------------------------------------------------
        Public Property FelicaPrivate() As CFelicaPrivate
            Get
                Return Me.myFelicaPrivate
            End Get
            Set(ByVal Value As CFelicaPrivate)
                Me.myFelicaPrivate = Value
            End Set
        End Property

#End Region

#Region "IClone"
        '----------------------------------------------------------------------------------------------------
        '　機能：Copy
        '----------------------------------------------------------------------------------------------------
        Public Function Copy() As CCardAuthAttributeSetting
            Dim dest As New CCardAuthAttributeSetting

            ' The children are copied in the same order Equals checks them. A copy therefore
            ' compares equal to its source as long as each child's Copy and Equals agree.
            With dest
                .Ssfc = Me.Ssfc.Copy
                .LegicPid = Me.LegicPid.Copy
                .MifarePid = Me.MifarePid.Copy
                .HidIClass = Me.HidIClass.Copy
                .FelicaPrivate = Me.FelicaPrivate.Copy
            End With

            Return dest
        End Function

        '----------------------------------------------------------------------------------------------------
        '　機能：Equals
        '----------------------------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CCardAuthAttributeSetting) As Boolean
            ' objInfo must not be Nothing. For example, if only FelicaPrivate differs, the first
            ' four child checks pass and the fifth returns False.
            With objInfo
                If Me.Ssfc.Equals(.Ssfc) = False Then
                    Return False
                End If
                If Me.LegicPid.Equals(.LegicPid) = False Then
                    Return False
                End If
                If Me.MifarePid.Equals(.MifarePid) = False Then
                    Return False
                End If
                If Me.HidIClass.Equals(.HidIClass) = False Then
                    Return False
                End If
                If Me.FelicaPrivate.Equals(.FelicaPrivate) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
