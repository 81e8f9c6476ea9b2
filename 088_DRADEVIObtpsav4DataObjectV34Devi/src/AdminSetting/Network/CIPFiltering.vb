Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' IP Filtering -  Class
    ''' </summary>
    <XmlType(TypeName:="Filtering")> _
    Public Class CIPFiltering
        ''' <summary>
        ''' Admission -  Collection property.
        ''' </summary>
        Private myAdmission As Parameter.CAdmission
        ''' <summary>
        ''' Admission -  Collection property.
        ''' </summary>
        Public Property Admission() As Parameter.CAdmission
            Get
                Return myAdmission
            End Get
            Set(ByVal value As Parameter.CAdmission)
                myAdmission = value
            End Set
        End Property

        ''' <summary>
        ''' Rejection -  Collection property.
        ''' </summary>
        Private myRejection As Parameter.CRejection
        ''' <summary>
        ''' Rejection -  Collection property.
        ''' </summary>
        Public Property Rejection() As Parameter.CRejection
            Get
                Return myRejection
            End Get
            Set(ByVal value As Parameter.CRejection)
                myRejection = value
            End Set
        End Property

        ''' <summary>
        ''' Both lists are created here, and Copy and Equals dereference them with no null check.
        ''' This class has no Enable flag, so the two lists are its whole state.
        ''' </summary>
        Public Sub New()
            myAdmission = New Parameter.CAdmission()
            myRejection = New Parameter.CRejection()
        End Sub

        ''' <summary>
        ''' Copy properties from one class to another
        ''' </summary>
        ''' <returns>CIPFiltering object</returns>
        Public Function Copy() As CIPFiltering
            'Create an instance of the class.
            Dim objInfo As New CIPFiltering
            ' Each list goes through its own Copy. Assigning the field would make the clone and
            ' this object share one list.
            With objInfo
                .Admission = myAdmission.Copy()
                .Rejection = myRejection.Copy()
            End With
            'Return result
            Return objInfo
        End Function

        ''' <summary>
        ''' Compare properties of one class to another
        ''' </summary>
        ''' <returns>Boolean, True - all properties of 2 class are equal, False - several properties differ</returns>
        Public Function Equals(ByVal objInfo As CIPFiltering) As Boolean
            ' Reads the other object's private fields. VB allows this within the same class, and
            ' they are the same values the Admission and Rejection properties return. A Nothing
            ' argument throws NullReferenceException.
            With objInfo
                If Not myAdmission.Equals(.myAdmission) Then Return False
                If Not myRejection.Equals(.myRejection) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
