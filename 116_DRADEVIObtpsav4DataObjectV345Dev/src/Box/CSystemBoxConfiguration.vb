' Describes settings for five system box kinds, each made of an enable flag, a document count and
' a maximum document count held as text, with deep copy and ordered equality. The container owns
' one setting object per kind, built in its constructor. Its Copy copies each setting through the
' setting's own Copy, and its Equals compares the five settings in a fixed order through the
' setting's Equals, which in turn compares three strings. It is the SystemBoxConfiguration part of
' CBoxConfigurationInfo, so that type's copy and equality run through this code.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common

Namespace Box

    ''' <summary>SystemBoxConfiguration下定義</summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.Box")> _
    Public Class CSystemBoxConfiguration

        ''' <summary>
        ''' None of the five fields may be Nothing when Copy or Equals runs, because both call
        ''' members on every field they reach.
        ''' </summary>
        Private myRevival As CSystemBoxConfigurationSetting
        Private myPollingSend As CSystemBoxConfigurationSetting
        Private myConfirmationPrint As CSystemBoxConfigurationSetting
        Private mySecretDocument As CSystemBoxConfigurationSetting
        Private myForceMemoryReceive As CSystemBoxConfigurationSetting


        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                Return myRevival
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myRevival = value
            End Set
        End Property
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                Return myPollingSend
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myPollingSend = value
            End Set
        End Property
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return myConfirmationPrint
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myConfirmationPrint = value
            End Set
        End Property
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return mySecretDocument
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                mySecretDocument = value
            End Set
        End Property
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return myForceMemoryReceive
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myForceMemoryReceive = value
            End Set
        End Property
        ''' <summary>
        ''' Building five separate objects rather than sharing one keeps a change to one setting
        ''' from showing up in the others.
        ''' </summary>
        Public Sub New()
            myRevival = New CSystemBoxConfigurationSetting
            myPollingSend = New CSystemBoxConfigurationSetting
            myConfirmationPrint = New CSystemBoxConfigurationSetting
            mySecretDocument = New CSystemBoxConfigurationSetting
            myForceMemoryReceive = New CSystemBoxConfigurationSetting

        End Sub

        ''' <summary>オブジェクト複製</summary>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemBoxConfiguration

            ' Unqualified names read this object's settings and dotted names set the new one's.
            ' Because only strings sit beneath the settings, the copy shares no mutable state with
            ' this object.
            Dim temp As CSystemBoxConfiguration = New CSystemBoxConfiguration

            With temp

                .Revival = Revival.Copy
                .PollingSend = PollingSend.Copy
                .ConfirmationPrint = ConfirmationPrint.Copy
                .SecretDocument = SecretDocument.Copy
                .ForceMemoryReceive = ForceMemoryReceive.Copy

            End With

            Return temp

        End Function

        ''' <summary>等価比較</summary>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean

            ' The first differing setting returns False and the rest are skipped. A Nothing
            ' argument raises NullReferenceException at the first dotted access.
            With objInfo

                If Not Revival.Equals(.Revival) Then
                    Return False
                ElseIf Not PollingSend.Equals(.PollingSend) Then
                    Return False
                ElseIf Not ConfirmationPrint.Equals(.ConfirmationPrint) Then
                    Return False
                ElseIf Not SecretDocument.Equals(.SecretDocument) Then
                    Return False
                ElseIf Not ForceMemoryReceive.Equals(.ForceMemoryReceive) Then
                    Return False
                End If

            End With

            Return True

        End Function

    End Class

    ''' <summary>SystemBoxConfigurationSetting下定義</summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.Box")> _
    Public Class CSystemBoxConfigurationSetting

        ''' <summary>
        ''' All three values are text. Enable is compared exactly as written, so "True" and "true"
        ''' differ, and the counts are neither parsed nor checked against each other here.
        ''' </summary>
        Private myEnable As String
        Private myNumberOfDocument As String
        Private myMaxNumberOfDocument As String

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        Public Property NumberOfDocument() As String
            Get
                Return myNumberOfDocument
            End Get
            Set(ByVal value As String)
                myNumberOfDocument = value
            End Set
        End Property
        Public Property MaxNumberOfDocument() As String
            Get
                Return myMaxNumberOfDocument
            End Get
            Set(ByVal value As String)
                myMaxNumberOfDocument = value
            End Set
        End Property
        ''' <summary>
        ''' These start as empty strings rather than Nothing, so on a fresh object Equals can call
        ''' String.Equals on every field.
        ''' </summary>
        Public Sub New()
            myEnable = ""
            myNumberOfDocument = ""
            myMaxNumberOfDocument = ""

        End Sub

        ''' <summary>オブジェクト複製</summary>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemBoxConfigurationSetting

            ' A flat copy is enough because every field is an immutable string.
            Dim temp As CSystemBoxConfigurationSetting = New CSystemBoxConfigurationSetting

            With temp

                .Enable = Enable
                .NumberOfDocument = NumberOfDocument
                .MaxNumberOfDocument = MaxNumberOfDocument

            End With

            Return temp

        End Function

        ''' <summary>等価比較</summary>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean

            ' For example, Enable "1", NumberOfDocument "3" and MaxNumberOfDocument "10" compared
            ' with "1", "3" and "010" pass the first two checks and fail the third. The strings
            ' differ even though the numbers are equal.
            With objInfo

                If Not Enable.Equals(.Enable) Then
                    Return False
                ElseIf Not NumberOfDocument.Equals(.NumberOfDocument) Then
                    Return False
                ElseIf Not MaxNumberOfDocument.Equals(.MaxNumberOfDocument) Then
                    Return False
                End If

            End With

            Return True

        End Function

    End Class

End Namespace
