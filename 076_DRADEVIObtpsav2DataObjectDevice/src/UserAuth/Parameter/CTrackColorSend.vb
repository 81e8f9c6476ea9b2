' Holds a track's color send switch as the text "True" or "False", starting as "False". Copy and
' Equals work on that one string and SetDefault restores "False". The XML-ignored IsSend property
' converts the string to and from Boolean, so only the string is serialized.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' Send settings of Track
    ''' </summary>
    <System.Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.UserAuth.Parameter")> _
    Public Class CTrackColorSend
        Private mySend As String = CStr(False)
        ''' <summary>
        ''' Send(True, False)
        ''' </summary>
        Public Property Send() As String
            Get
                Return mySend
            End Get
            Set(ByVal Value As String)
                Me.mySend = Value
            End Set
        End Property


        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CTrackColorSend
            'Instance
            Dim newObj As New CTrackColorSend

            Dim work As CTrackColorSend = newObj
            With work
                .Send = Me.Send
            End With
            work = Nothing

            Copy = newObj
        End Function

        ''' <summary>
        ''' Compare
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTrackColorSend) As Boolean

            ' objInfo must be an instance. The check is case-sensitive ordinal string equality, so
            ' "False" and "false" count as different.
            Dim master As CTrackColorSend = objInfo
            If Me.Send.Equals(master.Send) = False Then
                Equals = False
            Else
                master = Nothing
                Equals = True
            End If
        End Function


        ''' <summary>
        ''' Set Default Value
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            'Function
            mySend = CStr(False)
        End Sub

#Region "Read Source"
        ''' <summary>
        ''' The read is enabled.(Not Input)
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSend() As Boolean
            Get
                ' Throws InvalidCastException when Send holds text CBool cannot read, such as "".
                Return CBool(mySend)
            End Get
            Set(ByVal value As Boolean)
                ' Always writes "True" or "False".
                mySend = CStr(value)
            End Set
        End Property


#End Region

    End Class

End Namespace
