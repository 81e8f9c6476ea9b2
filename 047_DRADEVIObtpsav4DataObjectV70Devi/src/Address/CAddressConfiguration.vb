' Holds three string settings for the address function, each starting as an empty string. Copy
' builds a new instance with the same three values. Equals compares them one by one with
' case-sensitive String.Equals and returns False at the first difference.
Namespace Address

    ''' <summary>
    ''' アドレス機能の諸設定です
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV70.Device.Address")> _
    Public Class CAddressConfiguration

        Private mySupport As String = ""
        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal value As String)
                mySupport = value
            End Set
        End Property

        Private myMaxValue As String = ""
        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal value As String)
                myMaxValue = value
            End Set
        End Property

        Private myUserEdit As String = ""
        Public Property UserEdit() As String
            Get
                Return myUserEdit
            End Get
            Set(ByVal value As String)
                myUserEdit = value
            End Set
        End Property

#Region " Copy "
        Public Function Copy() As CAddressConfiguration
            Dim objNew As New CAddressConfiguration
            objNew.Support = Me.Support
            objNew.MaxValue = Me.MaxValue
            objNew.UserEdit = Me.UserEdit
            Return objNew
        End Function
#End Region

#Region " Equals "
        ''' <summary>
        ''' objInfo must not be Nothing. None of this instance's three properties may be Nothing
        ''' either, since Equals is called on each of them; a Nothing on objInfo's side only yields
        ''' False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
            With objInfo
                If Me.Support.Equals(.Support) = False Then
                    Return False
                End If
                If Me.MaxValue.Equals(.MaxValue) = False Then
                    Return False
                End If
                If Me.UserEdit.Equals(.UserEdit) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace 'DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address
