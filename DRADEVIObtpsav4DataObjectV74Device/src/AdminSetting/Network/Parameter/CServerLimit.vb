' Holds a server limit as two strings, an enable flag and a limit size, for XML serialization, and
' Copy and Equals work on those strings. IsEnable is left out of XML and converts between the
' Enable text and a Boolean using Visual Basic string conversion.
Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> Public Class CServerLimit

#Region " Member "
        ''' <summary>
        ''' Enable starts as the text "False", so IsEnable reads False on a new instance. LimitSize
        ''' starts empty.
        ''' </summary>
        Private myEnable As String = "False"
        Private myLimitSize As String = ""
#End Region

#Region " Const "
#End Region

#Region " Property "
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set

        End Property

        Public Property LimitSize() As String
            Get
                Return myLimitSize
            End Get
            Set(ByVal value As String)
                myLimitSize = value
            End Set

        End Property
#End Region

#Region " Public Method "

        Public Function Copy() As CServerLimit

            Dim objInfo As New CServerLimit()
            With objInfo
                .Enable = Me.Enable
                .LimitSize = Me.LimitSize
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' インスタンス　比較
        ''' </summary>
        ''' <param name="objInfo">比較するインスタンス</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(objInfo As CServerLimit) As Boolean

            With objInfo
                ' The comparison is ordinal and case-sensitive, so "False" and "false" count as
                ' different even though IsEnable reads both as False.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.LimitSize.Equals(.LimitSize) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

#Region " Property "

        ''' <summary>
        ''' The getter converts Enable implicitly, and text that cannot be read as a Boolean raises
        ''' InvalidCastException. The setter stores the Boolean as "True" or "False", so setting and
        ''' then reading gives back the same value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return Me.Enable
            End Get
            Set(ByVal value As Boolean)
                Me.Enable = value
            End Set
        End Property

#End Region

    End Class
End Namespace
