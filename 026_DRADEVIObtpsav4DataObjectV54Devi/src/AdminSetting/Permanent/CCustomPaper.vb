Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' CCustomPaper Class
    ''' This Class is Custom Paper Perm Data class.
    ''' This Class have following properties. 
    ''' CustomPaperSetting   : mapped to customPaperSetting(String) Exist/Not Exist
    ''' CustomPaperDataList  : mapped to customPaperDataList(CustomPaperDataList) 
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class CCustomPaper

#Region " Member Variable "
        ''' <summary>
        ''' These are the only two values IsCustomPaperSetting writes. Reading it matches "On"
        ''' exactly and is case-sensitive.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Private myCustomPaperSetting As String          ' Exist/Not Exist
        Private myCustomPaperDataList As CCustomPaperDataList   ' Custom Paper Data List
#End Region


#Region " Property "

        ''' <summary>
        ''' CustomPaperSetting property.
        ''' </summary>
        ''' <value>flag</value>
        ''' <returns>flag</returns>
        ''' <remarks></remarks>
        Public Property CustomPaperSetting() As String
            Get
                Return Me.myCustomPaperSetting
            End Get
            Set(ByVal Value As String)
                Me.myCustomPaperSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' CustomPaperDataList property.
        ''' </summary>
        ''' <value>CustomPaperDataList Object</value>
        ''' <returns>CustomPaperDataList Object</returns>
        ''' <remarks></remarks>
        Public Property CustomPaperDataList() As CCustomPaperDataList
            Get
                Return myCustomPaperDataList
            End Get
            Set(ByVal Value As CCustomPaperDataList)
                myCustomPaperDataList = Value
            End Set
        End Property

#End Region


#Region " Constructor "

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Off by default, so a new object reports no custom paper and Equals skips its list.
            myCustomPaperSetting = COMMON_OFF                    ' Exist/Not Exist
            myCustomPaperDataList = New CCustomPaperDataList     ' Custom Paper Data List
        End Sub

#End Region

#Region " Method "

        ''' <summary>
        ''' Copy Method.
        ''' </summary>
        ''' <returns>Self Instance</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCustomPaper
            Dim dstObj As New CCustomPaper
            With dstObj
                .CustomPaperSetting = Me.CustomPaperSetting
                .CustomPaperDataList = Me.CustomPaperDataList.Copy()
            End With
            Return dstObj
        End Function

        ''' <summary>
        ''' Use to compare this object with object from parameter.
        ''' </summary>
        ''' <param name="objInfo">Object instance</param>
        ''' <returns>True is equal, False is not equal</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCustomPaper) As Boolean
            ' initialize value
            Dim myObj As CCustomPaper = objInfo
            ' This object's CustomPaperSetting and objInfo must not be Nothing. The compare is on
            ' the raw strings, before IsCustomPaperSetting turns an empty value into "Off", so ""
            ' and "Off" compare unequal here.
            If Me.CustomPaperSetting.Equals(myObj.CustomPaperSetting) = False Then
                Return False
            End If
            ' The two settings are already known to be equal, so checking this object's flag
            ' covers both. When both are off, different lists still compare equal.
            If Me.IsCustomPaperSetting = True Then
                ' Compare the customPaperDataList only when the customPaperSetting is On.
                If Me.CustomPaperDataList.Equals(myObj.CustomPaperDataList) = False Then
                    Return False
                End If
            End If
            myObj = Nothing
            Return True
        End Function
#End Region

#Region " Set Custom Paper Colleciton "
        ''' <summary>
        ''' Left out of XML so only the string CustomPaperSetting is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsCustomPaperSetting() As Boolean
            Get
                ' Reading this property has a side effect: Nothing or empty is stored back as
                ' "Off". Any value other than exactly "On" reads False.
                If String.IsNullOrEmpty(myCustomPaperSetting) = True Then myCustomPaperSetting = COMMON_OFF
                Return myCustomPaperSetting.Equals(COMMON_ON)
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myCustomPaperSetting = COMMON_ON
                Else
                    myCustomPaperSetting = COMMON_OFF
                End If

            End Set
        End Property
#End Region

    End Class
End Namespace
