' Holds a current and a maximum box count as strings, both starting empty.
Imports System.Xml.Serialization
Namespace Box
    <XmlType(Namespace:="DataObjectV54.Device.Box")> Public Class CBoxConfigurationSetting
#Region "Field"
        ''' <summary>
        ''' Kept as text rather than numbers, so nothing here checks that the count is numeric or
        ''' within MaxNumberOfBox.
        ''' </summary>
        Private myNumberOfBox As String
        Private myMaxNumberOfBox As String
#End Region

#Region "Properties"
        Public Property NumberOfBox() As String
            Get
                Return myNumberOfBox
            End Get
            Set(ByVal value As String)
                myNumberOfBox = value
            End Set
        End Property
        Public Property MaxNumberOfBox() As String
            Get
                Return myMaxNumberOfBox
            End Get
            Set(ByVal value As String)
                myMaxNumberOfBox = value
            End Set
        End Property
#End Region

        Public Sub New()
            myNumberOfBox = ""
            myMaxNumberOfBox = ""
        End Sub

        ''' <summary>
        ''' Strings are immutable, so later assignments to this instance's properties do not change
        ''' the copy.
        ''' </summary>
        Public Function Copy() As CBoxConfigurationSetting
            Dim retObj As New CBoxConfigurationSetting
            With retObj
                .NumberOfBox = Me.NumberOfBox
                .MaxNumberOfBox = Me.MaxNumberOfBox
            End With
            Return retObj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CBoxConfigurationSetting) As Boolean
            With objInfo
                ' objInfo must not be Nothing, and the counts compare as exact text, so "5" and
                ' "05" differ.
                If Not (Me.NumberOfBox.Equals(.NumberOfBox)) Then Return False
                If Not (Me.MaxNumberOfBox.Equals(.MaxNumberOfBox)) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
