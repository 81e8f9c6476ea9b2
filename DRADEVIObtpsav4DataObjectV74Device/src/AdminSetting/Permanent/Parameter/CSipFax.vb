Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' SipFax Setting Default of PermanentDataSet [Application Management]
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSipFax

        ''' <summary>
        ''' Both adapter settings are text and are not checked for format or range. They serialize
        ''' as the elements IpAddress and PortNo, not under the property names. Renaming the
        ''' properties keeps stored XML readable; changing ElementName does not.
        ''' </summary>
        Private myAdapterIPAddress As String
        Private myAdapterPortNo As String

        ''' <summary>
        ''' These are the defaults the constructor assigns.
        ''' </summary>
        Public Const AdapterIPAddress_Default As String = "127.0.0.1"
        Public Const AdapterPortNo_Default As String = "0"

        ' <summary>
        ' AdapterIPAddress in SipFax Setting Default.
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        <XmlElement(ElementName:="IpAddress")> _
        Public Property AdapterIPAddress() As String
            Get
                Return Me.myAdapterIPAddress
            End Get
            Set(ByVal value As String)
                Me.myAdapterIPAddress = value
            End Set
        End Property

        ' <summary>
        ' AdapterPortNo in SipFax Setting Default.
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        <XmlElement(ElementName:="PortNo")> _
        Public Property AdapterPortNo() As String
            Get
                Return Me.myAdapterPortNo
            End Get
            Set(ByVal value As String)
                Me.myAdapterPortNo = value
            End Set
        End Property

        ' <summary>
        ' Constructor
        ' </summary>
        ' <remarks></remarks>
        Public Sub New()

            MyBase.New()
            Me.myAdapterIPAddress = AdapterIPAddress_Default
            Me.myAdapterPortNo = AdapterPortNo_Default

        End Sub

        ' <summary>
        ' Copy this instance of CSipFax to the new instance of CSipFax.
        ' </summary>
        ' <returns>the new instance of CSipFax.</returns>
        ' <remarks></remarks>
        Public Function Copy() As CSipFax

            Dim objCopy As New CSipFax
            With objCopy
                .AdapterIPAddress = Me.AdapterIPAddress
                .AdapterPortNo = Me.AdapterPortNo
            End With
            Return objCopy

        End Function

        'functions
        '-----------------------------------------------------------------------
        ' NAME  : Equals
        ' FUNC  : Comparing this instance of the CSipFax 
        '         with CSipFax instances at the same time
        '-----------------------------------------------------------------------
        ' Argument: comparison object CSipFax instance
        ' Return  : True=equal False=not equal
        '-----------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CSipFax) As Boolean
            With objInfo

                ' Values are compared as exact text, so "0" and "00" differ. objInfo must not be
                ' Nothing.
                If Not Me.AdapterIPAddress.Equals(.AdapterIPAddress) Then Return False
                If Not Me.AdapterPortNo.Equals(.AdapterPortNo) Then Return False

            End With

            Return True
        End Function

    End Class
End Namespace
