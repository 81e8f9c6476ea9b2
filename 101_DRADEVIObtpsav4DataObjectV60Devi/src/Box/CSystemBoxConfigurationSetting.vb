' Keeps one setting as three strings, an enable value, a document count and a maximum document
' count, all empty by default. Copy copies the strings and Equals compares them exactly.
Imports System.Xml.Serialization

Namespace Box
<XmlType(Namespace := "DataObjectV60.Device.Box")> _
Public Class CSystemBoxConfigurationSetting
    ''' <summary>
    ''' Stored as text, so nothing here checks a range or the relation between the count and the
    ''' maximum. "1" and "01" are different values to Equals.
    ''' </summary>
    Private myEnable As String = ""
    Private myNumberOfDocument As String = ""
    Private myMaxNumberOfDocument As String = ""

    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    Public Property NumberOfDocument() As String
        Get
            Return myNumberOfDocument
        End Get
        Set(ByVal Value As String)
            myNumberOfDocument = Value
        End Set
    End Property

    Public Property MaxNumberOfDocument() As String
        Get
            Return myMaxNumberOfDocument
        End Get
        Set(ByVal Value As String)
            myMaxNumberOfDocument = Value
        End Set
    End Property

    Public Sub New()
    End Sub

    ''' <summary>
    ''' A plain field copy is enough, because strings cannot change in place.
    ''' </summary>
    Public Function Copy() As CSystemBoxConfigurationSetting
        Dim tmpCopy As CSystemBoxConfigurationSetting = New CSystemBoxConfigurationSetting()

        With tmpCopy
            .Enable = Me.Enable
            .NumberOfDocument = Me.NumberOfDocument
            .MaxNumberOfDocument = Me.MaxNumberOfDocument
        End With

        Return tmpCopy
    End Function

    ''' <summary>
    ''' Ordinal, case-sensitive comparison in field order. Me's fields must not be Nothing; a
    ''' Nothing field on objInfo simply gives False.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
        With objInfo

            If Not Me.Enable.Equals(.Enable) Then
                Return False
            End If

            If Not Me.NumberOfDocument.Equals(.NumberOfDocument) Then
                Return False
            End If

            If Not Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument) Then
                Return False
            End If

        End With

        Return True
    End Function

End Class
End Namespace
