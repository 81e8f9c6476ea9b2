' Carries a current and a maximum box count as plain text, with no parsing or range check, and
' supports copying and field-by-field comparison.
Imports System.Xml.Serialization

Namespace Box
<XmlType(Namespace:="DataObjectV70.Device.Box")>
Public Class CBoxConfigurationSetting

    Private myNumberOfBox As String
    Private myMaxNumberOfBox As String

    Public Property NumberOfBox() As String
        Get
            Return Me.myNumberOfBox
        End Get
        Set(ByVal Value As String)
            Me.myNumberOfBox = Value
        End Set
    End Property

    Public Property MaxNumberOfBox() As String
        Get
            Return Me.myMaxNumberOfBox
        End Get
        Set(ByVal Value As String)
            Me.myMaxNumberOfBox = Value
        End Set
    End Property

    ''' <summary>
    ''' Both counts start as empty strings so that Equals can call String.Equals on them; a count
    ''' set to Nothing makes Equals throw.
    ''' </summary>
    Public Sub New()
        myNumberOfBox = ""
        myMaxNumberOfBox = ""
    End Sub


    Public Function Copy() As CBoxConfigurationSetting

        Dim target As New CBoxConfigurationSetting
        target.NumberOfBox = Me.NumberOfBox
        target.MaxNumberOfBox = Me.MaxNumberOfBox

        Copy = target

    End Function


    ''' <summary>
    ''' The string comparison is exact and ordinal, so "5" and "05" make two settings unequal.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CBoxConfigurationSetting) As Boolean

        With objInfo
            If Me.NumberOfBox.Equals(.NumberOfBox) = False Then
                Equals = False
            ElseIf Me.MaxNumberOfBox.Equals(.MaxNumberOfBox) = False Then
                Equals = False
            Else
                Equals = True
            End If
        End With
    End Function
End Class
End Namespace
