' Holds permanent power saving settings: a low power child object, a sleep mode child object and a
' text key whose two named values, LowPower and SleepMode, are declared as constants. The
' constructor sets the key to the LowPower value. Because XmlSerializer builds objects through
' this parameterless constructor, a document without the key keeps that default. Copy copies both
' children and the key, and Equals compares the children by their own Equals and the key
' ordinally.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization


Namespace AdminSetting.Permanent


    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> _
    Public Class CPower

        Private myLowPower As New Parameter.CLowPower
        Public Property LowPower() As Parameter.CLowPower
            Get
                Return myLowPower
            End Get
            Set(ByVal value As Parameter.CLowPower)
                myLowPower = value
            End Set
        End Property

        Private mySleepMode As New Parameter.CSleepMode
        Public Property SleepMode() As Parameter.CSleepMode
            Get
                Return mySleepMode
            End Get
            Set(ByVal value As Parameter.CSleepMode)
                mySleepMode = value
            End Set
        End Property
        ''' <summary>
        ''' These are the only key values the class names. The setter takes any string and Equals
        ''' matches it case-sensitively, so "lowpower" would not equal SavePowerKey_LowPower.
        ''' </summary>
        Public Const SavePowerKey_LowPower As String = "LowPower"
        Public Const SavePowerKey_SleepMode As String = "SleepMode"

        ''' <summary>
        ''' This field has no initializer because Sub New supplies its default; a Nothing here would
        ''' make Equals raise a NullReferenceException.
        ''' </summary>
        Private mySavePowerKey As String
        Public Property SavePowerKey() As String
            Get
                Return mySavePowerKey
            End Get
            Set(ByVal value As String)
                mySavePowerKey = value
            End Set
        End Property

        Public Sub New()
            ' Sets the default key before XmlSerializer or a caller assigns properties; for
            ' example, a new CPower reports SavePowerKey as "LowPower".
            mySavePowerKey = SavePowerKey_LowPower
            Return
        End Sub


        ' ==============================================================================
        ' To copy the object
        ' ==============================================================================
        Public Function Copy() As CPower

            ' Sub New runs first and sets the default key; the key is then overwritten with this
            ' instance's value, so the copy carries the source key rather than the default.
            Dim objInfo As New CPower

            With objInfo

                .LowPower = LowPower.Copy()

                .SleepMode = SleepMode.Copy()

                .SavePowerKey = SavePowerKey

            End With

            Return objInfo
        End Function

        ' ==============================================================================
        ' To compare data
        ' ==============================================================================
        Public Function Equals(ByVal objInfo As CPower) As Boolean

            With objInfo

                ' objInfo must not be Nothing. LowPower is compared first, then SleepMode, then
                ' the key, stopping at the first difference.
                If Not LowPower.Equals(.LowPower) Then
                    Return False
                End If

                If Not SleepMode.Equals(.SleepMode) Then
                    Return False
                End If

                If Not SavePowerKey.Equals(.SavePowerKey) Then
                    Return False
                End If

            End With

            ' Reached only when both children and the key match.
            Return True

        End Function

    End Class

End Namespace
