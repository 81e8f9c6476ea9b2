' Holds a single string setting, Enable, as an XML-serializable value with copy and equality
' helpers.
Namespace Address.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> Public Class CSerialNumber

    #Region "private member"
        ''' <summary>
        ''' Starts as an empty string rather than Nothing, so Equals can call String.Equals on it
        ''' without a null check. Setting Enable to Nothing would make Equals throw.
        ''' </summary>
        Private myEnable As String = ""
    #End Region 'private member
    #Region "functions of property"
        ''' <summary>
        ''' Enableプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

    #End Region 'functions of property

    #Region "functions of method"
        ''' <summary>
        ''' new
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSerialNumber
            ' Returns a new instance carrying the same Enable string. The class has no other
            ' state, so this copies everything it holds.
            Dim myCSerialNumber As New CSerialNumber
            With myCSerialNumber
                .Enable = Enable
            End With
            Return myCSerialNumber
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSerialNumber) As Boolean
            ' Uses ordinal, case-sensitive comparison, so "True" and "true" are unequal. A Nothing
            ' argument raises NullReferenceException.
            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    #End Region 'functions of method
    End Class 'SerialNumber
End Namespace
