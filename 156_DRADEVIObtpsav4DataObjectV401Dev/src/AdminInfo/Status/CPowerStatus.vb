' Holds three power-state strings (sub power, sleep and low power) as an XML-serializable object
' in the AdminInfo.Status namespace, with Copy and Equals both covering exactly these three fields
' in the same order.
Namespace AdminInfo.Status
    ''' <summary>
    ''' This namespace string differs from the one on the PartStatus classes, so XmlSerializer
    ''' places this type under its own XML namespace.
    ''' </summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV401.Device.AdminInfo.Status")> _
    Public Class CPowerStatus

#Region " メンバー変数 "

        Private mySubPower As String = ""
        Private mySleep As String = ""
        Private myLowPower As String = ""

#End Region

#Region " プロパティ "

        ''' <summary>サブパワー状態</summary>
        Public Property SubPower() As String
            Get
                Return Me.mySubPower
            End Get
            Set(ByVal Value As String)
                Me.mySubPower = Value
            End Set
        End Property

        ''' <summary>スリープ状態</summary>
        Public Property [Sleep]() As String
            Get
                ' The name is bracketed in its declaration but used as plain Sleep by callers, as
                ' in Copy and Equals.
                Return Me.mySleep
            End Get
            Set(ByVal Value As String)
                Me.mySleep = Value
            End Set
        End Property

        ''' <summary>低消費電力モード状態</summary>
        Public Property LowPower() As String
            Get
                Return Me.myLowPower
            End Get
            Set(ByVal Value As String)
                Me.myLowPower = Value
            End Set
        End Property

#End Region

#Region " Publicメソッド "

        ''' <summary>コピー関数</summary>
        Public Function Copy() As CPowerStatus
            ' All three fields are strings, so the duplicate stays independent of Me after return.
            Dim objRet As New CPowerStatus

            objRet.SubPower = Me.SubPower
            objRet.Sleep = Me.Sleep
            objRet.LowPower = Me.LowPower

            Return objRet
        End Function


        ''' <summary>
        ''' Returns False at the first field that differs by ordinal String.Equals; e.g. equal
        ''' SubPower but Sleep "On" against "Off" returns False at the second check. objInfo must
        ''' not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPowerStatus) As Boolean

            With objInfo
                If Not Me.SubPower.Equals(.SubPower) Then
                    Return False
                End If
                If Not Me.Sleep.Equals(.Sleep) Then
                    Return False
                End If
                If Not Me.LowPower.Equals(.LowPower) Then
                    Return False
                End If
            End With

            Return True

        End Function

#End Region

    End Class
End Namespace
