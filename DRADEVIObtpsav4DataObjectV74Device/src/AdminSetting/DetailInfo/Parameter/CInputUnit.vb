Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' [AdminSetting]Information class for Input setting.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CInputUnit

        ''' <summary>Field of "TrayList".</summary>
        Private myTrayList As CTrayCollection = New CTrayCollection
        ''' <summary>Field of "TrayList".</summary>
        Public Property TrayList() As CTrayCollection
            Get
                ' Starts as an empty collection, so a new instance can be copied and compared
                ' straight away. The setter accepts Nothing, after which Copy and Equals throw.
                Return myTrayList
            End Get
            Set(ByVal value As CTrayCollection)
                myTrayList = value
            End Set
        End Property

        ''' <summary>
        ''' Constructor.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Create the deep copy of this instance.
        ''' </summary>
        ''' <returns>The copy of this instance.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CInputUnit
            Dim objNew As New CInputUnit
            With objNew
                ' Assigns the result of CTrayCollection.Copy rather than this instance's list
                ' object.
                .TrayList = Me.TrayList.Copy
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' Determines whether the specified CInput is equal to this instance.
        ''' </summary>
        ''' <param name="objInfo">The object to compare.</param>
        ''' <returns>true if the specified object is equal to this instance; otherwise, false.</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CInputUnit) As Boolean
            With objInfo
                ' Equality rests entirely on CTrayCollection.Equals. objInfo must not be Nothing.
                If Me.TrayList.Equals(.TrayList) = False Then Return False

                Return True
            End With
        End Function

    End Class
End Namespace
