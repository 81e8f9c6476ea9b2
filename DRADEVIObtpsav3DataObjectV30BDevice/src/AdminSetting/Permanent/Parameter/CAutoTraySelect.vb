Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Holds the enable flag, the per-tray settings and the priority list. The nested objects start
    ''' as new instances, so Copy and Equals can call into them on a default object.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CAutoTraySelect
        'Enable
        Private myEnable As String = "False"
        ''' <summary>
        ''' This property get/set Enable.   
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        'EachTray
        Private myEachTray As New CEachTray
        ''' <summary>
        ''' This property get/set each tray setting.   
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EachTray() As CEachTray
            Get
                Return myEachTray
            End Get
            Set(ByVal Value As CEachTray)
                myEachTray = Value
            End Set
        End Property
        'PriorityTrayList
        Private myPriorityTrayList As New CPriorityTrayCollection
        ''' <summary>
        ''' This property get/set priority tray list.   
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PriorityTrayList() As CPriorityTrayCollection
            Get
                Return myPriorityTrayList
            End Get
            Set(ByVal Value As CPriorityTrayCollection)
                myPriorityTrayList = Value
            End Set
        End Property

        ''' <summary>
        ''' Initialization
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' This method provides a solution of copy function that needs a copy of CAutoTraySelect without recording setting information.
        '''          It returns an instance of CAutoTraySelect with saving setting information.
        ''' </summary>
        ''' <returns>CAutoTraySelect class</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAutoTraySelect
            Dim objInfo As New CAutoTraySelect
            With objInfo
                .Enable = Me.Enable
                ' EachTray and PriorityTrayList go through their own Copy rather than being
                ' assigned. Assigning them directly would leave both objects sharing one nested
                ' instance.
                .EachTray = Me.EachTray.Copy
                .PriorityTrayList = Me.PriorityTrayList.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' This function provides a solution to comparision of current instance of class CAutoTraySelect and its members with another instanceof class CAutoTraySelect.
        ''' </summary>
        ''' <param name="objInfo">CAutoTraySelect class</param>
        ''' <returns>Compare result 
        ''' <para>True: Same</para> 
        ''' <para>False: Not same</para></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAutoTraySelect) As Boolean
            ' objInfo and every member must be non-Nothing. Enable is compared as text, so "True"
            ' and "true" differ. The nested parts are judged by their own Equals.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                ElseIf Me.EachTray.Equals(.EachTray) = False Then
                    Return False
                ElseIf Me.PriorityTrayList.Equals(.PriorityTrayList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function


    End Class

End Namespace
