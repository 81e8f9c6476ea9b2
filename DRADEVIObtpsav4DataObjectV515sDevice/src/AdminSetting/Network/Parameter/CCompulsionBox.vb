' Stores one box setting as strings: an Enable flag of "On" or "Off" (default "On"), a box number
' (default "0"), a box name and a GenFormatAutoCnv flag (default "Off"). IsEnable and
' IsGenFormatAutoCnv are Boolean views over the two flag fields, and any write through them leaves
' the field at exactly "On" or "Off". Because BoxDesignationName, GenFormatAutoCnv and both
' Boolean views are XmlIgnore, XmlSerializer writes only Enable and BoxDesignationNumber. Copy and
' Equals both cover all four string fields, so a new field must be added to both.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' The XML namespace is the same one the other parameter classes in this folder declare, so
    ''' their serialized elements share one namespace.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CCompulsionBox
        ''' <summary>Display Enable Compulsion Box</summary>
        ''' <remarks> 
        ''' </remarks>
        Private Const Enable_On As String = "On"
        ''' <summary>Undisplayed Enable Compulsion Box</summary>
        ''' <remarks>
        ''' </remarks>
        Private Const Enable_Off As String = "Off"

        ''' <summary>
        '''  Enable Box
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String = Enable_On

        ''' <summary>
        ''' Box Setup Number
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxDesignationNumber As String = "0"


        ''' <summary>
        ''' Enable Box
        ''' </summary>
        ''' <value>CString(AdminSetting.Network.Parameter.CCompulsionBox.Enable)</value>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal strEnable As String)
                myEnable = strEnable
            End Set
        End Property

        ''' <summary>
        ''' Enable Box
        ''' </summary>
        ''' <value>CString(AdminSetting.Network.Parameter.CCompulsionBox.IsEnable)</value>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact value "On" reads True; "Off", "", Nothing or any other text reads
                ' False, and the getter never rewrites the field.
                If myEnable = Enable_On Then
                    Return True
                End If

                Return False
            End Get

            Set(ByVal bolFlg As Boolean)
                ' Either branch stores one of the two constants, so setting through IsEnable
                ' replaces any other text that was in Enable.
                If bolFlg Then
                    myEnable = Enable_On
                Else
                    myEnable = Enable_Off
                End If
            End Set
        End Property

        ''' <summary>
        ''' Box Setup Number
        ''' </summary>
        ''' <value>CString(AdminSetting.Network.Parameter.CCompulsionBox.BoxDesignationNumber)</value>
        ''' <remarks></remarks>
        Public Property BoxDesignationNumber() As String
            Get
                Return myBoxDesignationNumber
            End Get
            Set(ByVal strBoxDesignationNumber As String)
                myBoxDesignationNumber = strBoxDesignationNumber
            End Set
        End Property

        ''' <summary>
        ''' Box Name
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxDesignationName As String = ""

        ''' <summary>
        ''' Box Name
        ''' </summary>
        ''' <value>CString(AdminSetting.Network.Parameter.CCompulsionBox.BoxDesignationName)</value>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property BoxDesignationName() As String
            Get
                Return myBoxDesignationName
            End Get
            Set(ByVal strBoxDesignationName As String)
                ' This value is not serialized, so it is "" after deserializing and is kept only
                ' when the object is passed through Copy or set again.
                myBoxDesignationName = strBoxDesignationName
            End Set
        End Property

        ''' <summary>
        ''' Not yet注
        ''' </summary>
        ''' <remarks></remarks>
        Private myGenFormatAutoCnv As String = Enable_Off

        ''' <summary>
        ''' Not yet注
        ''' </summary>
        ''' <value>CString(AdminSetting.Network.Parameter.CCompulsionBox.GenFormatAutoCnv)</value>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property GenFormatAutoCnv() As String
            Get
                ' Not serialized either, so a deserialized object always starts with the "Off"
                ' default here.
                Return myGenFormatAutoCnv
            End Get
            Set(ByVal strGenFormatAutoCnv As String)
                myGenFormatAutoCnv = strGenFormatAutoCnv
            End Set
        End Property

        ''' <summary>
        ''' Not yet注
        ''' </summary>
        ''' <value>CBool(AdminSetting.Network.Parameter.CCompulsionBox.GenFormatAutoCnv)</value>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsGenFormatAutoCnv() As Boolean
            Get
                ' Same rule as IsEnable: anything but "On" reads False.
                If myGenFormatAutoCnv = Enable_On Then
                    Return True
                End If

                Return False
            End Get

            Set(ByVal bolFlg As Boolean)
                If bolFlg Then
                    myGenFormatAutoCnv = Enable_On
                Else
                    myGenFormatAutoCnv = Enable_Off
                End If
            End Set
        End Property

        ''' <summary>
        ''' Copy Function
        ''' </summary>
        ''' <returns>CCompulsionBox</returns>
        ''' <remarks>Copy Function</remarks>
        Public Function Copy() As CCompulsionBox
            ' The new object starts with the field defaults, but the With block overwrites all
            ' four fields, so none of those defaults are left in the copy.
            Dim objInfo As New CCompulsionBox

            With objInfo
                ' Strings are immutable, so sharing the same string references between the
                ' original and the copy is enough for an independent copy.
                .Enable = Me.Enable

                .BoxDesignationNumber = Me.BoxDesignationNumber
                .BoxDesignationName = Me.BoxDesignationName
                .GenFormatAutoCnv = Me.GenFormatAutoCnv
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Equals Function
        ''' </summary>
        ''' <param name="objInfo">CCompulsionBox</param>
        ''' <returns>True:Same, False:Not same</returns>
        ''' <remarks>Equals Function</remarks>
        Public Overloads Function Equals(ByVal objInfo As CCompulsionBox) As Boolean
            ' A Nothing objInfo, or a Nothing Enable on this object, throws at this check, because
            ' both are dereferenced.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                ' The <> operator treats Nothing as "", so for example a Nothing number on one
                ' side and "" on the other count as equal here, unlike the String.Equals check on
                ' Enable.
                If Me.BoxDesignationNumber <> .BoxDesignationNumber Then
                    Return False
                End If
                If Me.BoxDesignationName <> .BoxDesignationName Then
                    Return False
                End If
                If Me.GenFormatAutoCnv <> .GenFormatAutoCnv Then
                    Return False
                End If
            End With

            ' Reached only when all four fields match.
            Return True
        End Function

    End Class
End Namespace
