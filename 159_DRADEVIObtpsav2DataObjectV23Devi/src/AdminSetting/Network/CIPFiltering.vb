Imports System.Xml.Serialization

Namespace AdminSetting.Network

''' <summary>
''' Network Setting IP Filtering Class
''' </summary>
<XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Network")> _
Public Class CIPFiltering

    ''' <summary>
    ''' Admission    
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Admission() As Parameter.CAdmission
        Get
            Return myAdmission
        End Get
        Set(ByVal Value As Parameter.CAdmission)
            myAdmission = Value
        End Set
    End Property
    ''' <summary>
    ''' Both filter lists start as their own instances, so neither is Nothing after construction.
    ''' Copy and Equals dereference both.
    ''' </summary>
    Private myAdmission As New Parameter.CAdmission

    ''' <summary>
    ''' Rejection    
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Rejection() As Parameter.CRejection
        Get
            Return myRejection
        End Get
        Set(ByVal Value As Parameter.CRejection)
            myRejection = Value
        End Set
    End Property
    Private myRejection As New Parameter.CRejection

    '20090107 add start
#Region " Public Function "

    ''' <summary>
    ''' R[
    ''' </summary>
    ''' <returns>R[yCV</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Function Copy() As CIPFiltering
        ' Each list goes through its own Copy, so the copy shares no filter data with this
        ' instance.
        Dim objInfo As New CIPFiltering
        With objInfo
            .Admission = Me.Admission.Copy()
            .Rejection = Me.Rejection.Copy()
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' f[^r
    ''' </summary>
    ''' <returns>
    ''' True : ΏۃI[Ft@CX    
    ''' False : Ώۃ}~}ti[X{t@lg񂠂   
    ''' </returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Function Equals(ByVal objInfo As CIPFiltering) As Boolean

        ' Overloads Object.Equals, so objInfo must not be Nothing. The class has no flag of its
        ' own, so equality rests entirely on the two lists' own Equals.
        With objInfo

            'ʃv
            If Me.Admission.Equals(.Admission) = False Then
                Return (False)
            End If
            If Me.Rejection.Equals(.Rejection) = False Then
                Return (False)
            End If

        End With

        Return (True)

    End Function

#End Region
    '20090107 add end

End Class

End Namespace
