Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' ╔éĪąŠ▌╣žī═┐żŲ┌┬
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CStorageFuncSetting
        ''' <summary>Ė┴ī┘╔éĪąŠ▌╣žī═┐ż╣žŽĄĪėĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪä</summary>
        Private myEnable As String
        ''' <summary>▓Ń╗®╚╬Ė▄▓ŪįÕį┌╔ŠóÁ²╣žī═┐ż╣žŽĄĪėĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪä</summary>
        Private myDeleteAfterPrint As String
        ''' <summary>╦∙ė┴╗¦« ▒╝õĪėĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪä</summary>
        Private myDocDeleteTime As CDocDeleteTime

        ''' <summary>Ė┴ī┘╔éĪąŠ▌╣žī═┐ż╣žŽĄ<summary>
        Public Const ENABLE_ON As String = "On"
        ''' <summary>Ė┴ī┘╔éĪąŠ▌╣žī═┐ż╣žŽĄ<summary>
        Public Const ENABLE_OFF As String = "Off"
        ''' <summary>Ė┴ī┘╔éĪąŠ▌╣žī═┐ż╣žŽĄ<summary>
        Public Const Enable_Unidentified As String = "Unidentified"
        ''' <summary>Ė┴ī┘╔éĪąŠ▌╣žī═┐ż╣žŽĄ<summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>▓Ń╗®╚╬Ė▄▓ŪįÕį┌╔ŠóÁ²╣žī═┐ż╣žŽĄ<summary>
        Public Property DeleteAfterPrint() As String
            Get
                Return myDeleteAfterPrint
            End Get
            Set(ByVal Value As String)
                myDeleteAfterPrint = Value
            End Set
        End Property

        ''' <summary>╦∙ė┴╗¦« ▒╝õ<summary>
        Public Property DocDeleteTime() As CDocDeleteTime
            Get
                Return myDocDeleteTime
            End Get
            Set(ByVal Value As CDocDeleteTime)
                myDocDeleteTime = Value
            End Set
        End Property

        ''' <summary>
        ''' ╣╣ū„║»╩²
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Enable starts empty, not ENABLE_OFF. IsEnable reads False, but the raw value stays
            ' empty until something assigns it.
            myEnable = ""
            myDeleteAfterPrint = ""
            myDocDeleteTime = New CDocDeleteTime
        End Sub

        ''' <summary>
        ''' ┐─┬Ī
        ''' </summary>
        ''' <returns>┐─┬ĪŽ±</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CStorageFuncSetting
            Dim objInfo As New CStorageFuncSetting
            With objInfo
                .Enable = Enable
                .DeleteAfterPrint = DeleteAfterPrint
                .DocDeleteTime = DocDeleteTime.Copy()
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' ▒╚╝âĪ
        ''' </summary>
        ''' <param name="objInfo">▒╚ĪŽ±</param>
        ''' <returns>▒╚ĮP░É╣¹</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CStorageFuncSetting) As Boolean
            ' The raw strings are compared, so "Off" and "" differ even though IsEnable is False
            ' for both.
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not DeleteAfterPrint.Equals(.DeleteAfterPrint) Then Return False
                If Not DocDeleteTime.Equals(.DocDeleteTime) Then Return False
            End With

            Return True
        End Function

        ''' <summary>Ė┴ī┘╔éĪąŠ▌╣žī═┐ż╣žŽĄ<summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' This is an exact, case-sensitive match on "On". "Off", "Unidentified", empty and
                ' any other text all read as False.
                Return (myEnable = ENABLE_ON)
            End Get
            Set(ByVal value As Boolean)
                ' Only the setter writes ENABLE_ON or ENABLE_OFF; Enable_Unidentified can only
                ' come in through Enable. Because of XmlIgnore, only Enable is written to XML.
                If value = True Then
                    myEnable = ENABLE_ON
                Else
                    myEnable = ENABLE_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
