Option Explicit On
Option Strict On

Namespace AdminSetting.Network.Parameter

    '' -----------------------------------------------------------------------------
    '' <summary>
    ''   Protocol Assign Setting parameter </summary>
    '' <remarks>
    '' </remarks>
    '' -----------------------------------------------------------------------------
    <System.Xml.Serialization.XmlTypeAttribute(typename:="ProtocolAssign")> _
    Public Class CProtocolAssign

    
        '' Variables 
        ''' <summary>List of protocol assign information</summary>
        ''' <remarks></remarks>
        Private myProtocolAssignList As CProtocolAssignList


        ''' <summary>List of protocol assign information.</summary>
        ''' <typeparam name="CProtocolAssignList">CProtocolAssignList object</typeparam>
        ''' <returns>list of protocol assign information</returns>
        ''' <remarks>CProtocolAssignList object</remarks>
        Public Property ProtocolAssignList() As CProtocolAssignList
            Get
                ' Never Nothing on a new object, because the constructor creates the list.
                Return myProtocolAssignList
            End Get
            Set(ByVal Value As CProtocolAssignList)
                ' Accepts Nothing, after which Copy and Equals throw.
                myProtocolAssignList = Value
            End Set
        End Property


        '' Constructor  & Destructor 
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Constructor </summary>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Sub New()
            ' Created here so Copy and Equals can call into the list on a fresh object.
            myProtocolAssignList = New CProtocolAssignList()
        End Sub


        '' Method 
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Copy myself </summary>
        ''' <returns>Copied this</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CProtocolAssign
            ' The constructor's empty list is replaced on the next line by a copy of this one.
            Dim objProtocolAssign As New CProtocolAssign
            With objProtocolAssign

                ' Items are copied, so the result shares no list or item with this object.
                .ProtocolAssignList = Me.ProtocolAssignList.Copy

            End With
            Return objProtocolAssign
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' This object of equals Properties and target object of properties. </summary>
        ''' <param name="objInfo">target object</param>
        ''' <returns>True - equals, False - not equals</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CProtocolAssign) As Boolean

            With objInfo
                ' objInfo must not be Nothing. The list comparison is by position, and a Nothing
                ' list on objInfo gives False.
                If Not (Me.ProtocolAssignList.Equals(.ProtocolAssignList)) Then Return False

                Return True
            End With
        End Function

    End Class
End Namespace
