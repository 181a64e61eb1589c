Imports System.Web, System.Web.UI.HtmlControls, System.Web.UI.WebControls

Module modGeneral
    ''' <summary>
    ''' Kept in the user's session, as is btnCommand, so a value set by one user is seen by that user
    ''' alone; the other module members are shared by every request and session in the application.
    ''' </summary>
    Public Property dtsRetVal As Data.DataSet
        Get
            If HttpContext.Current.Session("dtsRetVal") Is Nothing Then HttpContext.Current.Session("dtsRetVal") = New Data.DataSet
            Return HttpContext.Current.Session("dtsRetVal")
        End Get
        Set(ByVal value As Data.DataSet)
            HttpContext.Current.Session("dtsRetVal") = value
        End Set
    End Property
    Public empid, name, dept, doj, sal As String
    Public Property btnCommand As String
        Get
            Return HttpContext.Current.Session("btnCommand")
        End Get
        Set(ByVal value As String)
            HttpContext.Current.Session("btnCommand") = value
        End Set
    End Property
    Public blnAddupdateFlag As Boolean = False
    Public blnPageFlag As Boolean = False
    Public blnPageFlag2 As Boolean = False
    Public strEmpId1 As String
    Public txtempid1 As New TextBox
    Public txtname1 As New TextBox
    Public txtSalary1 As New TextBox
    Public txtDesig1 As New TextBox
    Public strDeptID1 As New TextBox
    Public strDoj1 As New TextBox
    Public strDob1 As New TextBox
    Public dtDoj As Date
    Public dtDob As Date

    Public strEmpId As String
    Public strGroupId As String
    Public intPass As Integer
    Public intSelect As Integer
End Module
