Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common

Namespace AdminSetting.Permanent
    '''=============================================================================
    ''' <summary>
    ''' CNetworkFaxPermanentInf Class
    ''' </summary>
    '''=============================================================================
    Public Class CNetworkFaxPermanentInf
        '/----- Private -----'

#Region " Enum "
#End Region

#Region " Constant "
#End Region

#Region " Property "

        ''' <summary>
        ''' Both members start as new instances so that Copy and Equals can call into them. Setting
        ''' either one to Nothing makes those methods throw NullReferenceException.
        ''' </summary>
        Private myReport As New Parameter.CNetworkFaxReport
        Public Property Report() As Parameter.CNetworkFaxReport
            '/----- get -----/
            Get
                Return myReport
            End Get
            '/----- set -----/
            Set(ByVal value As Parameter.CNetworkFaxReport)

                myReport = value

            End Set
        End Property
        Private myNetworkFaxSetting As New Parameter.CNetworkFaxSetting
        Public Property NetworkFaxSetting() As Parameter.CNetworkFaxSetting
            '/----- get -----/
            Get
                Return myNetworkFaxSetting
            End Get
            '/----- set -----/
            Set(ByVal value As Parameter.CNetworkFaxSetting)

                myNetworkFaxSetting = value

            End Set
        End Property
#End Region

#Region " Constructor "

        '''=========================================================================
        ''' <summary>
        ''' CNetworkFaxPermanentInf constructor
        ''' </summary>
        '''=========================================================================
        Public Sub New()
            '/----- Initialize -----/
            MyBase.New()
        End Sub

#End Region

#Region " Public Function "

        '''=========================================================================
        ''' <summary>
        ''' Returns the copy of current object.
        ''' </summary>
        ''' <returns>Copy of current object</returns>
        '''=========================================================================
        Public Function Copy() As CNetworkFaxPermanentInf
            '/----- Local Instance -----/
            Dim obj As New CNetworkFaxPermanentInf

            With obj
                ' Each member is assigned from its own Copy, not by reference to this object's
                ' member.
                .Report = Me.Report.Copy()
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy()
            End With

            Return obj

        End Function

        '''=========================================================================
        ''' <summary>
        ''' Determines whether the specified object is equal to the current object.
        ''' </summary>
        ''' <param name="objInfo">The CNetworkFaxPermanentInf object to compare with the current object.</param>
        ''' <returns>True if the Specified Object is equal to the current object.
        ''' Otherwise, False.</returns>
        '''=========================================================================
        Public Overloads Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean
            '/----- Local Instance -----/
            Dim info As CNetworkFaxPermanentInf
            ' objInfo must not be Nothing. Only an argument typed CNetworkFaxPermanentInf reaches
            ' this overload. Object.Equals is not overridden and still compares references, and
            ' GetHashCode is not matched to this equality.
            info = objInfo

            '/----- Compare Property -----/
            With info
                ' A Report mismatch returns at once, so NetworkFaxSetting.Equals is then never
                ' called.
                If (Not Me.Report.Equals(.Report)) Then
                    Return False
                End If

                If (Not Me.NetworkFaxSetting.Equals(.NetworkFaxSetting)) Then
                    Return False
                End If

            End With
            info = Nothing
            Return True
        End Function

#End Region

    End Class
End Namespace
