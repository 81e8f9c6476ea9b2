' Keeps the Bonjour settings as strings for XML serialization. Copy builds a separate instance
' field by field. Equals compares the two fields with ordinal, case-sensitive string comparison.
' IsEnable is a Boolean view over the same Enable string and is kept out of the XML, so only the
' string form is written.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' The serialized XML uses the type name Bonjour, not the class name.
    ''' </summary>
    <XmlType(TypeName:="Bonjour")> _
    Public Class CBonjour

        ''' <summary>
        ''' The default "False" is text that CBool accepts. Any value CBool can't convert, such as
        ''' "" or "Off", makes the IsEnable getter throw InvalidCastException.
        ''' </summary>
        Private myEnable As String = "False"

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property
        Private myBonjourName As String = ""

        Public Property BonjourName() As String
            Get
                Return Me.myBonjourName
            End Get
            Set(ByVal Value As String)
                Me.myBonjourName = Value
            End Set
        End Property

        ''' <summary>CBonjour</summary>
        Public Sub New()

        End Sub

#Region "Copy"
        ''' <summary>
        '''  Copy
        ''' </summary>
        Public Function Copy() As CBonjour

            Dim objInfo As New CBonjour

            With objInfo
                .Enable = Me.Enable
                .BonjourName = Me.BonjourName
            End With

            Copy = objInfo

            ' This clears only the local reference; the function result already holds the new
            ' object.
            objInfo = Nothing

        End Function
#End Region

#Region "Original Overloaded Functions"

        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBonjour) As Boolean

            ' This overloads rather than overrides Object.Equals, so calls typed as Object still
            ' use reference equality. A Nothing argument throws NullReferenceException at .Enable.
            ' Comparison stops at the first differing field, so "True" against "true" returns
            ' False.
            With objInfo

                'Enable
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                'BonjourName
                If Not Me.BonjourName.Equals(.BonjourName) Then
                    Return False
                End If

            End With

            objInfo = Nothing

            Return True

        End Function
#End Region

#Region "Cast Methods"
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr always stores "True" or "False". A round trip through IsEnable therefore
                ' turns "1" or "true" into "True", and Equals then sees a change.
                Me.myEnable = CStr(Value)
            End Set
        End Property

#End Region

    End Class

End Namespace
