' Holds a single on/off print setting as the text "On" or "Off" for XML, with IsEnable as the
' Boolean view. Copy, Equals and SetDefault all work on that one string.
Namespace Address.Parameter

    <System.Xml.Serialization.XmlType(TypeName:="WithPrint")> Public Class CWithPrint

        Public Const ComOnOffEnabledOff As String = "Off"
        Public Const ComOnOffEnabledOn As String = "On"

        ''' <summary>
        ''' Defaults to "Off", the same value SetDefault restores.
        ''' </summary>
        Private myEnable As String = ComOnOffEnabledOff
        Public Property [Enable]() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Function Copy() As CWithPrint
            Dim resInfo As CWithPrint = New CWithPrint
            With resInfo
                .Enable = Me.Enable
            End With
            Return resInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CWithPrint) As Boolean

            With objInfo
                ' This is an ordinal compare of the raw text, so "Off" and "off" differ here even
                ' though IsEnable reads both as False. The argument must not be Nothing.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
            End With

            Return True
        End Function

        Public Sub SetDefault()
            myEnable = ComOnOffEnabledOff
        End Sub

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property [IsEnable]() As Boolean
            Get
                ' Only the exact constant "On" counts as enabled; any other text, including
                ' Nothing, reads as False.
                If myEnable = ComOnOffEnabledOn Then
                    Return True
                Else
                    Return False
                End If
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
