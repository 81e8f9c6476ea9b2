' Holds a pair of box counts as text, NumberOfBox and MaxNumberOfBox. Copy builds a new instance
' that carries both values, and Equals compares them field by field as exact, case-sensitive text.
Namespace Box
    <Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.Box")> Public Class CBoxConfigurationSetting
#Region " Field "
        Private myNumberOfBox As String
        Private myMaxNumberOfBox As String
#End Region

#Region " Properties "
        Public Property NumberOfBox() As String
            Set(value As String)
                myNumberOfBox = value
            End Set
            Get
                Return myNumberOfBox
            End Get
        End Property

        Public Property MaxNumberOfBox() As String
            Set(value As String)
                myMaxNumberOfBox = value
            End Set
            Get
                Return myMaxNumberOfBox
            End Get
        End Property
#End Region

#Region " Constructor "
        ''' <summary>
        ''' Both fields start as empty strings, so Equals works on a fresh instance. If this
        ''' instance's field is later set to Nothing, Equals throws; a Nothing field on the argument
        ''' only gives False.
        ''' </summary>
        Public Sub New()
            myNumberOfBox = ""
            myMaxNumberOfBox = ""
        End Sub
#End Region

#Region " CopyFrom "
        Public Function Copy() As CBoxConfigurationSetting
            Dim objInfo As New CBoxConfigurationSetting
            With objInfo
                .NumberOfBox = NumberOfBox
                .MaxNumberOfBox = MaxNumberOfBox
            End With
            Return objInfo
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' objInfo must not be Nothing, because the With block reads its members directly. The
        ''' first differing field returns False, and the match is exact text, so "5" and "05" count
        ''' as different.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBoxConfigurationSetting) As Boolean

            With objInfo
                If Not NumberOfBox.Equals(.NumberOfBox) Then
                    Return False
                End If

                If Not MaxNumberOfBox.Equals(.MaxNumberOfBox) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

    End Class
End Namespace
