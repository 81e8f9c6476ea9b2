' Holds one On/Off print setting as the string Enable, which defaults to "Off" in both the
' constructor and SetDefault. IsEnable is an XmlIgnore Boolean view over that string, so the XML
' carries only the text form, and Copy and Equals work on Enable alone.
Imports System.Xml.Serialization
Namespace Address.Parameter
    <XmlType(TypeName:="WithPrint")> _
    Public Class CWithPrint
#Region "定数定義"
        Public Const ComOnOffEnabledOff As String = "Off"
        Public Const ComOnOffEnabledOn As String = "On"

#End Region

#Region "プロパティ"

        Private myEnable As String

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"

        Public Sub New()
            myEnable = ComOnOffEnabledOff
        End Sub

#End Region

#Region "メソッド"

        Public Function Copy() As CWithPrint
            Dim objOutput As New CWithPrint
            With objOutput
                .Enable = Enable
            End With
            Return objOutput
        End Function

        ''' <summary>
        ''' Compares Enable ordinally and case-sensitively. Both objInfo and this instance's Enable
        ''' must be non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWithPrint) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        Public Sub SetDefault()
            myEnable = ComOnOffEnabledOff
        End Sub

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact "On" gives True; "Off", "on", an empty string or Nothing all give
                ' False.
                If myEnable = ComOnOffEnabledOn Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Only the two constants are ever written here, so setting IsEnable replaces any
                ' other text that was stored in Enable.
                If value Then
                    myEnable = ComOnOffEnabledOn
                Else
                    myEnable = ComOnOffEnabledOff
                End If
            End Set
        End Property

#End Region


    End Class
End Namespace
