' Groups three version parts under the Version XML namespace: Version, ImplementVersion and the
' SupportVersion list. The constructor creates all three parts. Copy and Equals hand each part to
' that part's own Copy or Equals in the same fixed order, so the result is exactly what those
' member methods give, combined.
Imports System.Xml.Serialization

Namespace Version

    ''' <summary>
    ''' MIBƒo[ƒWƒ‡ƒ“î•ñÚ×
    ''' v3.2 ‘Î‰ž
    ''' </summary>
    <XmlType([Namespace]:="DataObjectV32.Device.Version")> _
    Public Class CMibVersionInf

        ''' <summary>
        ''' MIBƒo[ƒWƒ‡ƒ“
        ''' </summary>
        Dim myVersion As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CCommonVersion
        ''' <summary>
        ''' MIBƒo[ƒWƒ‡ƒ“
        ''' </summary>
        Public Property Version() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CCommonVersion
            Get
                Return Me.myVersion
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CCommonVersion)
                Me.myVersion = value
            End Set
        End Property

        ''' <summary>
        ''' ŽÀ‘•ãƒo[ƒWƒ‡ƒ“
        ''' </summary>
        Dim myImplementVersion As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CCommonImplementVersion
        ''' <summary>
        ''' ŽÀ‘•ãƒo[ƒWƒ‡ƒ“
        ''' </summary>
        Public Property ImplementVersion() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CCommonImplementVersion
            Get
                Return Me.myImplementVersion
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CCommonImplementVersion)
                Me.myImplementVersion = value
            End Set
        End Property

        ''' <summary>
        ''' ƒTƒ|[ƒgMIBƒo[ƒWƒ‡ƒ“ˆê——
        ''' </summary>
        Dim mySupportVersion As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CCommonSupportVersionList
        ''' <summary>
        ''' ƒTƒ|[ƒgMIBƒo[ƒWƒ‡ƒ“ˆê——
        ''' </summary>
        Public Property SupportVersion() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CCommonSupportVersionList
            Get
                Return Me.mySupportVersion
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CCommonSupportVersionList)
                Me.mySupportVersion = value
            End Set
        End Property


        ''' <summary>
        ''' ƒRƒ“ƒXƒgƒ‰ƒNƒ^
        ''' </summary>
        Public Sub New()
            ' Creating all three parts up front lets Copy and Equals call into each one directly
            ' on a new object.
            Me.myVersion = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CCommonVersion
            Me.myImplementVersion = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CCommonImplementVersion
            Me.mySupportVersion = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CCommonSupportVersionList
        End Sub

        ''' <summary>
        ''' ‘ã“ü
        ''' </summary>
        Public Function Copy() As CMibVersionInf
            Dim wkValue As New CMibVersionInf
            With wkValue
                ' Each property receives the result of that part's Copy instead of this instance's
                ' part, replacing the parts that the constructor just created on the new object.
                .Version = Me.Version.Copy
                .ImplementVersion = Me.ImplementVersion.Copy
                .SupportVersion = Me.SupportVersion.Copy
            End With
            Return wkValue
        End Function

        ''' <summary>
        ''' ‘ÎÛƒIƒuƒWƒFƒNƒg‚Æ“ñ“I”äŠr
        ''' </summary>
        ''' <param name="objInfo">”äŠr‘ÎÛ</param>
        ''' <returns>“¯“™’l(True=“¯“™)</returns>
        Public Overloads Function Equals(ByVal objInfo As CMibVersionInf) As Boolean
            Dim wkInfo As CMibVersionInf
            wkInfo = objInfo
            ' Parts are compared in the order Version, ImplementVersion, SupportVersion, and the
            ' first mismatch returns False. The argument must not be Nothing, because its members
            ' are read without a check.
            If Me.Version.Equals(wkInfo.Version) = False Then
                Return False
            End If
            If Me.ImplementVersion.Equals(wkInfo.ImplementVersion) = False Then
                Return False
            End If
            ' The supported-version list is checked last, so a list difference is reported only
            ' after both single versions match.
            If Me.SupportVersion.Equals(wkInfo.SupportVersion) = False Then
                Return False
            End If
            wkInfo = Nothing

            ' Reached only when all three parts report equal.
            Return True
        End Function

    End Class

End Namespace
