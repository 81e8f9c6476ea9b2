' Stores the NTP client settings as three strings. The enable flag is kept as the text
' "True"/"False" so it serializes as text, while IsEnable gives a Boolean view of the same field.
' Copy duplicates the strings, and Equals compares them in order, stopping at the first mismatch.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network")> _
    Public Class CNtp
        ''' <summary>
        ''' Starts as Boolean.FalseString ("False"). IsEnable reads and writes this same field, so
        ''' the string view and the Boolean view cannot drift apart.
        ''' </summary>
        Private myEnable As String = Boolean.FalseString
        Private myServerAddress As String = ""
        Private myPortNo As String = ""

#Region "Property"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

#End Region

#Region "Operator"
        ''' <summary>
        ''' copy object.
        ''' </summary>
        ''' <returns>instance of CNtp</returns>
        Public Function Copy() As CNtp

            Dim objInfo As CNtp = New CNtp
            With objInfo
                .Enable = Me.Enable
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Checks the object's property is same as  current object or not
        ''' </summary>
        ''' <param name="objInfo">The object you want to compare</param>
        ''' <returns>True or False</returns>
        Public Overloads Function Equals(ByVal objInfo As CNtp) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "True" and "true" compare
                ' unequal even though CBool reads both as True. This call throws if a field of
                ' this instance is Nothing, while a Nothing field on objInfo just compares
                ' unequal.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                ElseIf Not Me.ServerAddress.Equals(.ServerAddress) Then
                    Return False
                ElseIf Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

#Region "Xml Serialize Property"
        ''' <summary>
        ''' Hidden from XmlSerializer so only the string Enable reaches the XML. On read, CBool
        ''' accepts "True"/"False" in any case and numeric text such as "1", but throws
        ''' InvalidCastException on "" or other text. The setter writes back only "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = CStr(Value)
            End Set
        End Property
#End Region
    End Class
End Namespace
