#Region " Option,Imports "

Option Strict On
Option Explicit On

Imports System.Xml.Serialization

#End Region

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Holds three pattern slots, each created in the constructor. Copy and Equals call into all
    ''' three with no Nothing check, so no slot may be set to Nothing.
    ''' </summary>
    Public Class CCustomPatternSetting

        Private myCustom1 As CCustomPatternSettingDetail
        Private myCustom2 As CCustomPatternSettingDetail
        Private myCustom3 As CCustomPatternSettingDetail

        ''' <summary>
        ''' The element name is fixed by the attribute, so renaming the property keeps the XML name.
        ''' </summary>
        <XmlElement(ElementName:="Custom1")>
        Public Property Custom1() As CCustomPatternSettingDetail
            Get
                Return myCustom1
            End Get
            Set(ByVal value As CCustomPatternSettingDetail)
                myCustom1 = value
            End Set
        End Property


        <XmlElement(ElementName:="Custom2")>
        Public Property Custom2() As CCustomPatternSettingDetail
            Get
                Return myCustom2
            End Get
            Set(ByVal value As CCustomPatternSettingDetail)
                myCustom2 = value
            End Set
        End Property

        <XmlElement(ElementName:="Custom3")>
        Public Property Custom3() As CCustomPatternSettingDetail
            Get
                Return myCustom3
            End Get
            Set(ByVal value As CCustomPatternSettingDetail)
                myCustom3 = value
            End Set
        End Property

        Public Sub New()
            myCustom1 = New CCustomPatternSettingDetail
            myCustom2 = New CCustomPatternSettingDetail
            myCustom3 = New CCustomPatternSettingDetail
        End Sub

        ''' <summary>
        ''' Each slot is duplicated through its own Copy, so the result does not share slot objects
        ''' with this instance.
        ''' </summary>
        Public Function Copy() As CCustomPatternSetting
            Dim obj As New CCustomPatternSetting
            With obj
                .Custom1 = Custom1.Copy
                .Custom2 = Custom2.Copy
                .Custom3 = Custom3.Copy
            End With
            Return obj
        End Function

        ''' <summary>
        ''' This overload runs only for an argument typed CCustomPatternSetting, and objInfo must
        ''' not be Nothing. It returns False at the first slot that differs.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCustomPatternSetting) As Boolean
            With objInfo
                If Custom1.Equals(.Custom1) = False Then
                    Return False
                End If
                If Custom2.Equals(.Custom2) = False Then
                    Return False
                End If
                If Custom3.Equals(.Custom3) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class
End Namespace
