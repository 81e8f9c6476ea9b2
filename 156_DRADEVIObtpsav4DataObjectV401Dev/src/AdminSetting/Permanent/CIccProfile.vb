' Groups three profile parameter objects (input, output and simulation), each created by its own
' field initializer so none starts as Nothing. Copy builds a new instance and replaces its three
' defaults with the results of each parameter's own Copy. Equals compares the same three members
' in the same order and stops at the first one that differs.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Namespace AdminSetting.Permanent
    '/ <summary>
    '/ CIccProfile Class
    '/ </summary>
    '/ <create>v3 feature 2011/10/31</create>
    Public Class CIccProfile


#Region " Enum "

#End Region

#Region " Constant "

#End Region

#Region " Property "

        ''' <summary>
        ''' The initializer gives every new instance its own default input profile. The setter
        ''' accepts any reference, including Nothing, and Copy and Equals would then dereference it.
        ''' </summary>
        Private myInputProfile As New Parameter.CInputProfile
        Public Property InputProfile() As Parameter.CInputProfile
            '/----- get -----/
            Get
                Return myInputProfile
            End Get
            '/----- set -----/
            Set(ByVal value As Parameter.CInputProfile)

                myInputProfile = value

            End Set
        End Property


        Private myOutputProfile As New Parameter.COutputProfile
        Public Property OutputProfile() As Parameter.COutputProfile
            '/----- get -----/
            Get
                Return myOutputProfile
            End Get
            '/----- set -----/
            Set(ByVal value As Parameter.COutputProfile)

                myOutputProfile = value

            End Set
        End Property


        Private mySimulationProfile As New Parameter.CSimulationProfile
        Public Property SimulationProfile() As Parameter.CSimulationProfile
            '/----- get -----/
            Get
                Return mySimulationProfile
            End Get
            '/----- set -----/
            Set(ByVal value As Parameter.CSimulationProfile)

                mySimulationProfile = value

            End Set
        End Property

#End Region

#Region " Constructor "

        '/----------------------------------------------------------------------------------/
        '/ <summary>
        '/ CIccProfile constructor
        '/ </summary>
        '/----------------------------------------------------------------------------------/
        Public Sub New()
            ' The three profile fields are filled by their initializers, which VB runs right after
            ' this base call. No other setup is needed.
            MyBase.New()
        End Sub

#End Region

#Region " Public Function "

        '/----------------------------------------------------------------------------------/
        '/ <summary>
        '/ Copy an object.
        '/ </summary>
        '/ <returns>CIccProfile Instance</returns>
        '/ <history>
        '/ <create>v3 feature 2011/10/31</create>
        '/ </history>
        '/----------------------------------------------------------------------------------/
        Public Function Copy() As CIccProfile
            '/----- Local Instance -----/
            Dim objCIccProfile As New CIccProfile

            ' The new instance already holds default profiles from its initializers. They are
            ' overwritten here with copies of this object's profiles, so the result does not share
            ' these property references, provided each parameter Copy returns a new object.
            With objCIccProfile
                .InputProfile = Me.InputProfile.Copy()
                .OutputProfile = Me.OutputProfile.Copy()
                .SimulationProfile = Me.SimulationProfile.Copy()
            End With

            Return objCIccProfile

        End Function

        '/----------------------------------------------------------------------------------/
        '/ <summary>
        '/ Checks the equality of objects with the current object.
        '/ </summary>
        '/ <param name="objInfo">Compare Object</param>
        '/ <returns>
        '/     True: Both the objects have same values.
        '/     False: Both the objects have different values.
        '/ </returns>
        '/ <history>
        '/ <create>v3 feature 2011/10/31</create>
        '/ </history>
        '/----------------------------------------------------------------------------------/
        Public Overloads Function Equals(ByVal objInfo As CIccProfile) As Boolean
            '/----- Local Instance -----/

            Dim info As CIccProfile
            ' objInfo must not be Nothing, because its members are read inside the With block.
            ' Because this method overloads rather than overrides Object.Equals, a call through an
            ' Object-typed reference gets the inherited reference comparison instead.
            info = objInfo

            '/----- Compare Property -----/
            With info
                ' The ElseIf chain short-circuits: if InputProfile differs, the output and
                ' simulation profiles are never examined.
                If (Not Me.InputProfile.Equals(.InputProfile)) Then
                    Return False
                ElseIf (Not Me.OutputProfile.Equals(.OutputProfile)) Then
                    Return False
                ElseIf (Not Me.SimulationProfile.Equals(.SimulationProfile)) Then
                    Return False
                End If
            End With
            info = Nothing
            ' Reached only when all three profiles report equal.
            Return True
        End Function

#End Region

    End Class

End Namespace
