Namespace Address.Parameter

    ''' <summary>
    ''' Transmission mode with Enable and Mode text. The XmlType sets only a namespace, so the XML
    ''' type name is the class name CTxMode. Both fields start as "" and SetDefault writes "" again.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.Address.Parameter")> Public Class CTxMode

#Region "private member"
        ''' <summary>Enable</summary>
        Private myEnable As String = ""
        ''' <summary>Mode</summary>
        Private myMode As String = ""
#End Region 'private member

#Region "functions of property"
        ''' <summary>
        ''' Enableプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Modeプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Mode() As String
            Get
                Return myMode
            End Get
            Set(ByVal value As String)
                myMode = value
            End Set
        End Property
#End Region 'functions of property

#Region "functions of method"
        ''' <summary>
        ''' new
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTxMode
            Dim myTxMode As New CTxMode()
            With myTxMode
                .Enable = Enable
                .Mode = Mode
            End With
            Return myTxMode
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTxMode) As Boolean
            With objInfo
                ' Enable is compared as raw text, so "True" and "true" differ. This object's
                ' fields must be non-Nothing, while a Nothing on objInfo compares unequal.
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If

                If Mode.Equals(.Mode) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
        Public Sub SetDefault()
            myEnable = ""
            myMode = ""

        End Sub
#End Region 'functions of method
    End Class 'TxMode

End Namespace
