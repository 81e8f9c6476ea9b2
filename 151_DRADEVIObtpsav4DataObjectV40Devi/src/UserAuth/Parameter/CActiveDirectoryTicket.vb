' Holds one Active Directory ticket setting, the reusable time, as free text defaulting to empty,
' with a copy and a string comparison of that field.
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace UserAuth.Parameter


    <System.Xml.Serialization.XmlType(TypeName:="ActiveDirectoryTicket")> _
    Public Class CActiveDirectoryTicket

        ''' <summary>
        ''' Kept as text, so no range or unit is checked here. Equals compares it ordinally and
        ''' throws if it has been set to Nothing.
        ''' </summary>
        Private myReusableTime As String = ""

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()

        End Sub

        Public Property ReusableTime() As String
            Get
                Return myReusableTime
            End Get
            Set(ByVal Value As String)
                myReusableTime = Value
            End Set
        End Property

#Region "Copy function."
        ''' <summary>
        ''' Copy function.
        ''' </summary>
        Public Function Copy() As CActiveDirectoryTicket

            Dim nRet As New CActiveDirectoryTicket()

            With nRet
                .ReusableTime = ReusableTime
            End With

            Return nRet

        End Function
#End Region

#Region "Equals function."
        ''' <summary>
        ''' Overrides Equals Function.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CActiveDirectoryTicket) As Boolean
            With objInfo

                If Not ReusableTime.Equals(.ReusableTime) Then
                    Return False
                End If

            End With


            Return True

        End Function
#End Region

    End Class


End Namespace
