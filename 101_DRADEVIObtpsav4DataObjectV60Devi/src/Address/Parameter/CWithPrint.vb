' Holds a single on/off switch, stored as the text On or Off for XML serialisation under the type
' name WithPrint and mirrored by a Boolean property that the serialiser skips. The constructor and
' SetDefault both set it to Off, and Copy and Equals act on that one text value.
Option Strict On

Imports System.Xml.Serialization

Namespace Address.Parameter
    <XmlType("WithPrint")> Public Class CWithPrint
#Region "Field"
        ''' <summary>
        ''' This field has no initializer; the constructor sets it to Off before any caller sees the
        ''' object.
        ''' </summary>
        Dim myEnable As String
        Public Const ComOnOffEnabledOff As String = "Off"
        Public Const ComOnOffEnabledOn As String = "On"
#End Region
#Region "Prop"
        Public Property Enable As String
            Get
                ' Assigning to the property name sets the getter's return value in Visual Basic.
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
#End Region
        Public Sub New()
            myEnable = ComOnOffEnabledOff
        End Sub

#Region "Utility"
        ' Simply copy the instance.
        Public Function Copy() As CWithPrint
            Dim objInfo As New CWithPrint

            With objInfo
                .Enable = Me.Enable
            End With

            Return objInfo
        End Function

        ' Check the equality of the instance.
        Public Function Equals(ByVal objInfo As CWithPrint) As Boolean
            With objInfo
                ' Uses an ordinal, case-sensitive text comparison; objInfo must not be Nothing.
                If Enable.Equals(.Enable) = False Then Return False
            End With

            Return True          ' agree
        End Function
        Public Sub SetDefault()
            myEnable = ComOnOffEnabledOff
        End Sub
#End Region

        <Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only text equal to ComOnOffEnabledOn reads as True; Off, an empty string or
                ' Nothing all read as False.
                If myEnable = ComOnOffEnabledOn Then Return True
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnable = ComOnOffEnabledOn
                Else
                    myEnable = ComOnOffEnabledOff
                End If
            End Set
        End Property


    End Class
End Namespace
