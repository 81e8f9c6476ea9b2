Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' Distribution Number Information Class
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CDistributionNumberInf

        ''' <summary>
        ''' All three numbering fields are plain strings. Nothing here checks that FormNumber or
        ''' StartNumber hold digits, so callers that parse them must cope with any text.
        ''' </summary>
        Private myNumberString As String
        Private myFormNumber As String
        Private myStartNumber As String

        ''' <summary>
        ''' NumberString
        ''' </summary>
        ''' <value>NumberString (String)</value>
        ''' <returns>NumberString (String)</returns>
        ''' <remarks></remarks>
        Public Property NumberString() As String
            Get
                Return myNumberString
            End Get
            Set(ByVal Value As String)
                myNumberString = Value
            End Set
        End Property

        ''' <summary>
        ''' FormNumber
        ''' </summary>
        ''' <value>FormNumber (String)</value>
        ''' <returns>FormNumber (String)</returns>
        ''' <remarks></remarks>
        Public Property FormNumber() As String
            Get
                Return myFormNumber
            End Get
            Set(ByVal Value As String)
                myFormNumber = Value
            End Set
        End Property

        ''' <summary>
        ''' StartNumber
        ''' </summary>
        ''' <value>StartNumber (String)</value>
        ''' <returns>StartNumber (String)</returns>
        ''' <remarks></remarks>
        Public Property StartNumber() As String
            Get
                Return myStartNumber
            End Get
            Set(ByVal Value As String)
                myStartNumber = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Initialize value
            myNumberString = ""
            myFormNumber = ""
            ' All three start empty, and there is no SetDefault, so building a new object is the
            ' way to reset it.
            myStartNumber = ""
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>Copyed Class</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDistributionNumberInf

            ' Instantiate CDistributionNumberInf
            Dim objDistributionNumberInf As New CDistributionNumberInf

            ' Set processing target
            With objDistributionNumberInf

                ' Copy each elements
                .NumberString = Me.NumberString
                .FormNumber = Me.FormNumber
                ' This is a field-by-field copy. A new field has to be added here, in the
                ' constructor and in Equals together, or Copy and Equals will disagree about it.
                .StartNumber = Me.StartNumber

            End With

            ' Return Value
            Return objDistributionNumberInf
        End Function

        ''' <summary>
        ''' Check if objects are the same.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDistributionNumberInf) As Boolean

            ' Set processing target
            With objInfo

                ' Compare each elements
                If NumberString.Equals((.NumberString)) = False Then Return False
                If FormNumber.Equals((.FormNumber)) = False Then Return False
                ' Returns at the first mismatch, in field order. A Nothing field on this side
                ' throws NullReferenceException before the later fields are checked.
                If StartNumber.Equals((.StartNumber)) = False Then Return False
            End With

            ' No difference is found
            Return True
        End Function

    End Class
End Namespace
