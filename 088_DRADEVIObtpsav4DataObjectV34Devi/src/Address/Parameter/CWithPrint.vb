' Stores one on/off switch as the text "On" or "Off", which XML serialization writes under the
' type name WithPrint. IsEnable gives a Boolean view of it that the serializer ignores. New
' instances and SetDefault both start at "Off", and Copy and the typed Equals work on the stored
' text.
Namespace Address.Parameter
    ''' <summary>
    ''' WithPrint
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="WithPrint")> _
    Public Class CWithPrint
#Region "Variable declaration"
        Private myEnable As String

        Public Const ComOnOffEnabledOff As String = "Off"
        Public Const ComOnOffEnabledOn As String = "On"
#End Region

#Region "Property"
        ''' <summary>
        ''' Enable
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
#End Region

#Region "constructor"
        Sub New()
            ' Starts as "Off", the same value that SetDefault restores.
            myEnable = ComOnOffEnabledOff
        End Sub
#End Region

#Region "public function"
        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CWithPrint

            Dim objInfo As CWithPrint = Nothing
            objInfo = New CWithPrint
            With objInfo
                .Enable = Me.Enable
            End With
            Copy = objInfo
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWithPrint) As Boolean

            ' A Nothing argument raises NullReferenceException. The comparison is ordinal and
            ' case-sensitive, so "on" does not equal "On".
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' Set Default
        ''' </summary>
        Public Sub SetDefault()
            myEnable = ComOnOffEnabledOff
        End Sub

#Region "IsEnable"
        ''' <summary>
        ''' IsEnable
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact text "On" reads as True. Enable can be set to any other string,
                ' which then reads as False.
                If myEnable = ComOnOffEnabledOn Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Setting the Boolean always normalises Enable to one of the two constants.
                If value Then
                    myEnable = ComOnOffEnabledOn
                Else
                    myEnable = ComOnOffEnabledOff
                End If
            End Set
        End Property
#End Region

#End Region

    End Class
End Namespace
