' Holds one system box setting as three text values: an enable value, a document count and a
' maximum document count. Copy builds a new instance with the same values, and Equals compares all
' three as exact text. CSystemBoxConfiguration keeps five of these, and its own Copy and Equals go
' through the ones here.
Namespace Box
    <Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.Box")> Public Class CSystemBoxConfigurationSetting
#Region " Field "
        ''' <summary>
        ''' All three values stay strings, so nothing here checks that they are numbers or flags; to
        ''' Equals, "1" and "01" are different.
        ''' </summary>
        Private myEnable As String
        Private myNumberOfDocument As String
        Private myMaxNumberOfDocument As String
#End Region

#Region " Properties "
        Public Property Enable() As String
            Set(value As String)
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        Public Property NumberOfDocument() As String
            Set(value As String)
                myNumberOfDocument = value
            End Set
            Get
                Return myNumberOfDocument
            End Get
        End Property

        Public Property MaxNumberOfDocument() As String
            Set(value As String)
                myMaxNumberOfDocument = value
            End Set
            Get
                Return myMaxNumberOfDocument
            End Get
        End Property
#End Region

#Region " Constructor "
        ''' <summary>
        ''' Empty strings rather than Nothing, so Equals on a fresh instance can call String.Equals
        ''' on each field.
        ''' </summary>
        Public Sub New()
            myEnable = ""
            myNumberOfDocument = ""
            myMaxNumberOfDocument = ""
        End Sub
#End Region

#Region " CopyFrom "
        Public Function Copy() As CSystemBoxConfigurationSetting
            Dim objInfo As New CSystemBoxConfigurationSetting
            With objInfo
                .Enable = Enable
                .NumberOfDocument = NumberOfDocument
                .MaxNumberOfDocument = MaxNumberOfDocument
            End With
            Return objInfo
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Returns at the first differing field, in the order Enable, NumberOfDocument,
        ''' MaxNumberOfDocument. objInfo must not be Nothing, and a field on this side set to
        ''' Nothing throws.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean

            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not NumberOfDocument.Equals(.NumberOfDocument) Then
                    Return False
                End If

                If Not MaxNumberOfDocument.Equals(.MaxNumberOfDocument) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
