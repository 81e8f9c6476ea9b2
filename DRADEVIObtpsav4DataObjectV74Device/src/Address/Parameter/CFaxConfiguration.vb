' Groups four fax sub-settings (FaxCommonMode, FaxSendMode, IfaxMode and NetworkFaxMode) into one
' object that XmlSerializer writes under the DataObjectV74.Device.Address.Parameter namespace. The
' constructor fills every slot with a fresh child. Copy, Equals and SetDefault each visit the same
' four children in the same order and call the child's own method of that name. A new child slot
' therefore has to be added in all four places.
Imports System.xml.serialization

Namespace Address.Parameter

    ''' <summary>
    ''' XmlType sets the namespace of the serialized type, and the public parameterless New below is
    ''' what XmlSerializer calls when reading.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CFaxConfiguration
        Private myFaxCommonMode As CFaxCommonMode     ' FaxCommonMode
        Private myFaxSendMode As CFaxSendMode    ' FaxSendMode
        Private myIfaxMode As CIfaxCapability       ' IfaxMode
        Private myNetworkFaxMode As CNetworkFaxMode   ' NetworkFaxMode

        Public Property FaxCommonMode() As CFaxCommonMode
            Get
                Return myFaxCommonMode
            End Get
            Set(ByVal value As CFaxCommonMode)
                myFaxCommonMode = value
            End Set
        End Property

        Public Property FaxSendMode() As CFaxSendMode
            Get
                Return myFaxSendMode
            End Get
            Set(ByVal value As CFaxSendMode)
                myFaxSendMode = value
            End Set
        End Property

        Public Property IfaxMode() As CIfaxCapability
            Get
                Return myIfaxMode
            End Get
            Set(ByVal value As CIfaxCapability)
                myIfaxMode = value
            End Set
        End Property

        Public Property NetworkFaxMode() As CNetworkFaxMode
            Get
                Return myNetworkFaxMode
            End Get
            Set(ByVal value As CNetworkFaxMode)
                myNetworkFaxMode = value
            End Set
        End Property

        ''' <summary>
        ''' Every child starts non-Nothing so Copy, Equals and SetDefault can call into them without
        ''' checks; a property later set to Nothing makes those calls throw NullReferenceException.
        ''' </summary>
        Public Sub New()
            myFaxCommonMode = New CFaxCommonMode()
            myFaxSendMode = New CFaxSendMode()
            myIfaxMode = New CIfaxCapability()
            myNetworkFaxMode = New CNetworkFaxMode()
        End Sub

        Public Function Copy() As CFaxConfiguration
            ' The children this constructor creates are immediately replaced by the results of
            ' each child's Copy().
            Dim cInfo As New CFaxConfiguration

            With cInfo
                .FaxCommonMode = FaxCommonMode.Copy()
                .FaxSendMode = FaxSendMode.Copy()
                .IfaxMode = IfaxMode.Copy()
                .NetworkFaxMode = NetworkFaxMode.Copy()
            End With

            Return cInfo
        End Function

        Public Function Equals(ByVal objInfo As CFaxConfiguration) As Boolean
            ' Checks stop at the first child that differs; a Nothing argument throws
            ' NullReferenceException on the first member access.
            With objInfo
                If (FaxCommonMode.Equals(.FaxCommonMode) = False) Then        ' FaxCommonMode
                    Return False
                ElseIf (FaxSendMode.Equals(.FaxSendMode) = False) Then           ' FaxSendMode
                    Return False
                ElseIf (IfaxMode.Equals(.IfaxMode) = False) Then                 ' IfaxMode
                    Return False
                ElseIf (NetworkFaxMode.Equals(.NetworkFaxMode) = False) Then                    ' NetworkFaxMode
                    Return False
                Else
                    Return True
                End If
            End With
        End Function

        ''' <summary>
        ''' Resets the existing children in place through the fields, so child objects already
        ''' handed to callers stay the same instances.
        ''' </summary>
        Public Sub SetDefault()
            myFaxCommonMode.SetDefault()
            myFaxSendMode.SetDefault()
            myIfaxMode.SetDefault()
            myNetworkFaxMode.SetDefault()
        End Sub
    End Class

End Namespace
