' Holds two string settings for the copy function, both empty at the start. Copy duplicates them
' into a new instance, and Equals compares them in order with case-sensitive String.Equals,
' stopping at the first difference.
Namespace Address

    ''' <summary>
    ''' コピー機能の諸設定です
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV70.Device.Address")> _
    Public Class CCopyConfiguration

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

#Region " Copy "
        Public Function Copy() As CCopyConfiguration
            Dim objNew As New CCopyConfiguration
            objNew.Support = Me.Support
            objNew.MaxValue = Me.MaxValue
            Return objNew
        End Function
#End Region

#Region " Equals "
        ''' <summary>
        ''' Requires a non-Nothing objInfo and non-Nothing Support and MaxValue on this instance,
        ''' because members are read and Equals is called on them directly.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean
            With objInfo
                If Me.Support.Equals(.Support) = False Then
                    Return False
                End If
                If Me.MaxValue.Equals(.MaxValue) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace 'DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address
