' Stores an enable flag and a volume as strings, with Copy duplicating both, Equals comparing both
' ordinally, and IsEnable exposing the enable text as a Boolean that the XML serializer does not
' write.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    Public Class CCircuitMonitorSound
        ''' <summary>
        ''' Begins as "False"; Enable and IsEnable both read and write this field.
        ''' </summary>
        Private myEnable As String = "False"
        Private myVolume As String = ""

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property Volume() As String
            Get
                Return myVolume
            End Get
            Set(ByVal Value As String)
                myVolume = Value
            End Set
        End Property

        Public Function Copy() As CCircuitMonitorSound
            Dim objCopy As CCircuitMonitorSound

            objCopy = New CCircuitMonitorSound

            With objCopy
                .Enable = Me.Enable
                .Volume = Me.Volume
            End With

            Copy = objCopy
        End Function

        Public Function Equals(ByVal objInfo As CCircuitMonitorSound) As Boolean
            With objInfo
                ' Ordinal comparison: "FALSE" is not equal to "False" here though IsEnable reads
                ' both as False; a Nothing objInfo throws NullReferenceException.
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Volume.Equals(.Volume) Then Return False
            End With
            Return True
        End Function


        ''' <summary>
        ''' 設定有効フラグ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable As Boolean
            Get
                ' CBool accepts True or False in any case and numeric text like "1"; empty text
                ' throws InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr writes "True" or "False" back into the text field.
                myEnable = CStr(value)
            End Set
        End Property
    End Class
End Namespace
