' Describes one system box function with three strings, an Enable value, a document count and a
' maximum document count, all starting as empty strings. Copy moves the three strings into a new
' instance, and Equals compares them ordinally in that order. Nothing is parsed, so "1" and "01"
' differ.
Namespace Box
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.Box")> _
Public Class CSystemBoxConfigurationSetting

    ''' <summary>
    ''' Empty-string defaults keep Equals from throwing on a new instance, because it calls Equals
    ''' on this side's strings.
    ''' </summary>
    Private myEnable As String = ""
    ''' <summary>
    ''' Enable
    ''' </summary>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    Private myNumberOfDocument As String = ""
    ''' <summary>
    ''' NumberOfDocument
    ''' </summary>
    Public Property NumberOfDocument() As String
        Get
            Return myNumberOfDocument
        End Get
        Set(ByVal Value As String)
            myNumberOfDocument = Value
        End Set
    End Property


    Private myMaxNumberOfDocument As String = ""
    ''' <summary>
    ''' MaxNumberOfDocument
    ''' </summary>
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

    Public Function Copy() As CSystemBoxConfigurationSetting
        Dim obj As New CSystemBoxConfigurationSetting
        With obj
            ' Strings are immutable, so sharing them between the original and the copy is enough
            ' to keep the two independent.
            .Enable = Me.Enable
            .NumberOfDocument = Me.NumberOfDocument
            .MaxNumberOfDocument = Me.MaxNumberOfDocument
        End With
        Return obj
    End Function

    Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean

        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.NumberOfDocument.Equals(.NumberOfDocument) Then Return False
            If Not Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument) Then Return False
        End With

        Return True
    End Function


End Class
End Namespace
