Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Groups four CReset blocks. Each starts as a new instance, so a default object never holds
    ''' Nothing in these properties and Copy and Equals can call into them.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CAutoReset

        ''' <summary>
        ''' Backing field for CopyInfo. A property named Copy would clash with the Copy function.
        ''' XmlSerializer writes this one as a CopyInfo element.
        ''' </summary>
        Private myCopy As New CReset

        ''' <summary>
        ''' This property get/set Reset information. 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>This property is serialized to XML.</remarks>
        Public Property CopyInfo() As CReset
            Get
                Return myCopy
            End Get
            Set(ByVal Value As CReset)
                myCopy = Value
            End Set
        End Property

        Private myScan As New CReset

        ''' <summary>
        ''' This property get/set Reset information. 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>This property is serialized to XML.</remarks>
        Public Property Scan() As CReset
            Get
                Return myScan
            End Get
            Set(ByVal Value As CReset)
                myScan = Value
            End Set
        End Property

        Private myFax As New CReset

        ''' <summary>
        ''' This property get/set Reset information. 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>This property is serialized to XML.</remarks>
        Public Property Fax() As CReset
            Get
                Return myFax
            End Get
            Set(ByVal Value As CReset)
                myFax = Value
            End Set
        End Property

        Private myBox As New CReset

        ''' <summary>
        ''' This property get/set Reset information. 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>This property is serialized to XML.</remarks>
        Public Property Box() As CReset
            Get
                Return myBox
            End Get
            Set(ByVal Value As CReset)
                myBox = Value
            End Set
        End Property

        ''' <summary>
        ''' Initialization
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' This method provides a solution of copy function that needs a copy of CAutoReset without recording setting information.
        '''          It returns an instance of CAutoReset with saving setting information.
        ''' </summary>
        ''' <returns>CAutoReset class</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAutoReset
            Dim objInfo As New CAutoReset
            With objInfo
                ' Each block goes through CReset.Copy instead of being assigned, so the new object
                ' does not reuse this instance's CReset references.
                .CopyInfo = Me.CopyInfo.Copy
                .Scan = Me.Scan.Copy
                .Fax = Me.Fax.Copy
                .Box = Me.Box.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' This function provides a solution to comparision of current instance of class CAutoReset and its members with another instanceof class CAutoReset.
        ''' </summary>
        ''' <param name="objInfo">CAutoReset class</param>
        ''' <returns>Compare result 
        ''' <para>True: Same</para> 
        ''' <para>False: Not same</para></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAutoReset) As Boolean
            ' Blocks are compared in the order CopyInfo, Scan, Fax, Box, and the first mismatch
            ' returns False. objInfo and all four blocks must be non-Nothing. Each block is judged
            ' by CReset's own Equals.
            With objInfo
                If Me.CopyInfo.Equals(.CopyInfo) = False Then
                    Return False
                ElseIf Me.Scan.Equals(.Scan) = False Then
                    Return False
                ElseIf Me.Fax.Equals(.Fax) = False Then
                    Return False
                ElseIf Me.Box.Equals(.Box) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
