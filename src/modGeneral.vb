Imports System.Web, System.Web.UI.HtmlControls, System.Web.UI.WebControls

Module modGeneral
    ''' <summary>
    ''' Module members are shared by every request and session in the application, so a value set by
    ''' one user is seen by all.
    ''' </summary>
    Public dtsRetVal As New Data.DataSet
    Public empid, name, dept, doj, sal As String
    Public btnCommand As String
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
