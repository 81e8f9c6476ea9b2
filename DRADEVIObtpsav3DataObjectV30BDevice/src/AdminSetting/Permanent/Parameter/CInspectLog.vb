' Stores two inspect-log strings, Enable and OverWrite, both empty by default, with Copy to clone
' them and a typed Equals to compare them. The class carries an XmlType namespace, so
' XmlSerializer writes both public properties.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' 点検印字設定
    ''' </summary>
    <XmlType(namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CInspectLog
        ''' <summary>
        ''' Unlike the classes with Boolean twins, this class keeps these strings verbatim and never
        ''' parses them.
        ''' </summary>
        Private myEnable As String = ""
        Private myOverWrite As String = ""


        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property OverWrite() As String
            Get
                Return myOverWrite
            End Get
            Set(ByVal Value As String)
                myOverWrite = Value
            End Set
        End Property
        ''' <summary>
        ''' copy
        ''' </summary>
        ''' <returns>コピーインスタンス</returns>
        Public Function Copy() As CInspectLog
            Dim objInfo As New CInspectLog

            With objInfo
                .Enable = Me.Enable
                .OverWrite = Me.OverWrite
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CInspectLog) As Boolean
            With objInfo

                ' Returns False at the first field that differs; "True" and "true" differ because
                ' the comparison is ordinal.
                If Not Enable.Equals(.Enable) = True Then
                    Return False
                End If
                If Not OverWrite.Equals(.OverWrite) = True Then
                    Return False
                End If
                Return True
            End With
        End Function
    End Class
End Namespace
