' Groups the per-card-type authentication attribute objects of a card authentication setting into
' one holder, with copying and comparing by value. Each of the eight nested settings starts as a
' fresh instance and can be replaced through its property. Copy and Equals walk the same eight
' properties and hand each nested object to its own Copy and Equals, so a property added here must
' also be added to both methods before it is copied and compared.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    Public Class CCardAuthAttributeSetting
#Region "Property"

        ''' <summary>
        ''' Starting with New means a new holder never has Nothing here. The setter still accepts
        ''' Nothing, and then Copy and Equals throw when they reach this property on the Me side.
        ''' </summary>
        Private mySsfc As CSsfc = New CSsfc
        Property Ssfc() As CSsfc
            Get
                Return mySsfc
            End Get
            Set(ByVal Value As CSsfc)
                mySsfc = Value
            End Set
        End Property

        Private myLegicPid As New CLegicPid
        Property LegicPid() As CLegicPid
            Get
                Return myLegicPid
            End Get
            Set(ByVal Value As CLegicPid)
                myLegicPid = Value
            End Set
        End Property

        Private myMifarePid As New CMifarePid
        Property MifarePid() As CMifarePid
            Get
                Return myMifarePid
            End Get
            Set(ByVal Value As CMifarePid)
                myMifarePid = Value
            End Set
        End Property

        Private myHidIClass As New CHidIClass
        Property HidIClass() As CHidIClass
            Get
                Return myHidIClass
            End Get
            Set(ByVal Value As CHidIClass)
                myHidIClass = Value
            End Set
        End Property

#End Region

        Private myFelicaPrivate As New CFelicaPrivate
        Property FelicaPrivate() As CFelicaPrivate
            Get
                Return myFelicaPrivate
            End Get
            Set(ByVal Value As CFelicaPrivate)
                myFelicaPrivate = Value
            End Set
        End Property

#Region "Method"

        ''' <summary>
        ''' The New call first creates eight default nested objects, and the initializer then
        ''' replaces each one with the result of this instance's nested Copy.
        ''' </summary>
        Function Copy() As CCardAuthAttributeSetting
            Return New CCardAuthAttributeSetting With {.Ssfc = Me.Ssfc.Copy, _
                                        .LegicPid = Me.LegicPid.Copy, _
                                        .MifarePid = Me.MifarePid.Copy, _
                                        .HidIClass = Me.HidIClass.Copy, _
                                        .FelicaPrivate = Me.FelicaPrivate.Copy, _
                                        .MiFareE = Me.MiFareE.Copy, _
                                        .HidIClassE = Me.HidIClassE.Copy, _
                                        .HidiClassSeos = Me.HidiClassSeos.Copy _
                                        }
        End Function

        ''' <summary>
        ''' Checks the nested settings in a fixed order and returns False at the first one whose own
        ''' Equals reports a difference, so later ones are not checked; it returns True only when
        ''' all eight agree. objInfo must not be Nothing, because the With block reads its members.
        ''' As an overload, this method is chosen only when the argument's static type is
        ''' CCardAuthAttributeSetting; with an Object argument, the inherited Equals runs instead.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CCardAuthAttributeSetting) As Boolean
            With objInfo
                If Not (Me.Ssfc.Equals(.Ssfc)) Then
                    Return False
                End If
                If Not (Me.LegicPid.Equals(.LegicPid)) Then
                    Return False
                End If
                If Not (Me.MifarePid.Equals(.MifarePid)) Then
                    Return False
                End If
                If Not (Me.HidIClass.Equals(.HidIClass)) Then
                    Return False
                End If
                If Not (Me.FelicaPrivate.Equals(.FelicaPrivate)) Then
                    Return False
                End If
                If Not (Me.MiFareE.Equals(.MiFareE)) Then
                    Return False
                End If
                If Not (Me.HidIClassE.Equals(.HidIClassE)) Then
                    Return False
                End If
                If Not (Me.HidiClassSeos.Equals(.HidiClassSeos)) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

        ''' <summary>
        ''' These three follow the pattern of the fields above: each starts as a new instance and is
        ''' taken into Copy and Equals like the others.
        ''' </summary>
        Private myMiFareE As New CMiFareE
        Private myHidIClassE As New CHidIClassE
        Private myHidIClassSeos As New CHidiClassSeos

        Property MiFareE() As CMiFareE
            Get
                Return myMiFareE
            End Get
            Set(ByVal value As CMiFareE)
                myMiFareE = value
            End Set
        End Property

        Property HidIClassE() As CHidIClassE
            Get
                Return myHidIClassE
            End Get
            Set(ByVal value As CHidIClassE)
                myHidIClassE = value
            End Set
        End Property
        Property HidiClassSeos() As CHidiClassSeos
            Get
                Return myHidIClassSeos
            End Get
            Set(ByVal value As CHidiClassSeos)
                myHidIClassSeos = value
            End Set
        End Property
    End Class

End Namespace
