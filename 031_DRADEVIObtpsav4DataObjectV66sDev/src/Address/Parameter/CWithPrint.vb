' Holds a single On/Off flag as the string Enable, which XML serialization writes under the type
' name WithPrint. IsEnable is an XmlIgnore Boolean view over that string, and the constructor and
' SetDefault both reset it to Off.
Imports System.Xml.Serialization

Namespace Address.Parameter
    <XmlType(TypeName:="WithPrint")> _
    Public Class CWithPrint

#Region "Const definition"

        Public Const ComOnOffEnabledOff As String = "Off"
        Public Const ComOnOffEnabledOn As String = "On"

#End Region

#Region "variables"

        Private myEnable As String

#End Region

#Region " Properties "

        ''' <summary>
        ''' Accepts any text. Only ComOnOffEnabledOn reads as True through IsEnable; anything else,
        ''' including Nothing, reads as False.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(Value As String)
                myEnable = Value
            End Set
        End Property

#End Region

#Region "public function"

        Public Sub New()
            MyBase.New()
            myEnable = ComOnOffEnabledOff
        End Sub

        ''' <summary>
        ''' Copies the raw string, so an unexpected value survives the copy unchanged.
        ''' </summary>
        Public Function Copy() As CWithPrint
            Dim objInfo As New CWithPrint()
            With objInfo
                .Enable = Me.Enable
            End With
            Return (objInfo)
        End Function

        ''' <summary>
        ''' Case-sensitive comparison of Enable. It throws if objInfo or this instance's Enable is
        ''' Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWithPrint) As Boolean
            With objInfo
                If (Me.Enable.Equals(.Enable) = False) Then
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
                If myEnable = ComOnOffEnabledOn Then
                    Return (True)

                Else
                    Return (False)

                End If
            End Get
            Set(Value As Boolean)
                ' Normalizes to exactly one of the two constants, whatever text was stored before.
                If (Value = True) Then
                    myEnable = ComOnOffEnabledOn

                Else
                    myEnable = ComOnOffEnabledOff

                End If
            End Set

        End Property

#End Region

    End Class
  
End Namespace
