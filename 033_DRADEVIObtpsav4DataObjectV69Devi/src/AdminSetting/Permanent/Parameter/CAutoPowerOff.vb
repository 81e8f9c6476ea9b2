' Stores the automatic power-off switch as the text On or Off, together with a CTimeValue,
' serialized under the type name AutoPowerOff. Enable carries the raw text that goes to XML, while
' the XML-ignored IsEnable maps that text to a Boolean and back. Copy and Equals cover both
' fields.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Base.XMLSerialize

Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(TypeName:="AutoPowerOff")> _
    Public Class CAutoPowerOff

        ''' <summary>
        ''' 自動電源オフ:有効（On）
        ''' </summary>
        Public Const COMMON_ON As String = "On"

        ''' <summary>
        ''' 自動電源オフ:無効（Off）
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"

#Region "Attribute"
        ''' <summary>
        ''' 自動電源オフ
        ''' </summary>
        Private myEnable As String = COMMON_OFF
        Private myTime As New CTimeValue
#End Region

#Region "Property"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property Time() As Parameter.CTimeValue
            Get
                Return myTime
            End Get
            Set(ByVal value As Parameter.CTimeValue)
                myTime = value
            End Set
        End Property

        Public Function Copy() As CAutoPowerOff
            Dim objAutoPowerOff As New CAutoPowerOff

            With objAutoPowerOff
                .Enable = Enable
                ' Time goes through CTimeValue.Copy instead of a plain assignment, which would
                ' leave both objects pointing at one CTimeValue.
                .Time = Time.Copy
            End With

            Return objAutoPowerOff

        End Function

        ''' <summary>
        ''' objInfo, this instance's Enable and this instance's Time must all be non-Nothing. Time
        ''' equality is whatever CTimeValue's Equals decides.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAutoPowerOff) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.Time.Equals(.Time) = False Then
                    Return False
                End If

            End With

            Return True
        End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so only Enable is persisted.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' The getter writes Off into a Nothing or empty field, so merely reading IsEnable
                ' changes what Enable later returns and serializes.
                If myEnable Is Nothing OrElse String.Empty = myEnable Then
                    myEnable = COMMON_OFF
                End If

                ' The match is exact and case-sensitive: "on" or any other text reads as False.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
