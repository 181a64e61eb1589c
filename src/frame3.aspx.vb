Imports System.Drawing
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports ServiceLayer
''' <summary>
''' The page instance and these fields are created fresh on each request, so NBox's settings and any
''' flag values here do not carry from one postback to the next unless code sets them again.
''' </summary>
Public Class frame3
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared helper for all database access: DBAdapTer runs a statement, and DBcon returns a
    ''' DataSet whose result table is looked up by the name passed as its second argument.
    ''' </summary>
    Dim objclsServiceLayerExt As New ServiceLayer.clsServiceLayerExt
    Dim blnGetQtyFlag As Boolean = False
    Dim intGetQty As Integer
    Dim NBox As New NewMsgBoxAsp.Holool.Anwar.Web.Controls.UI.MessageBox
    Dim intOldIssued As Integer

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    'NOTE: The following placeholder declaration is required by the Web Form Designer.
    'Do not delete or move it.
    Dim designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Page fields are filled from the companion txt*1 controls only on the first request and then
    ''' locked. CheckYesNo runs on every request, including postbacks from the message box buttons.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Page.IsPostBack = False Then
            txtEmpID.Text = txtempid1.Text
            txtName.Text = txtname1.Text
            txtSalary.Text = txtSalary1.Text
            txtDesignation.Text = txtDesig1.Text
            txtDeptID.Text = strDeptID1.Text
            txtDoj.Text = strDoj1.Text
            txtDob.Text = strDob1.Text

            txtEmpID.Enabled = False

            FunTextBoxesDisable()
        End If
        ' ASP.NET raises Load before control click events, so CheckYesNo sees btnCommand as it
        ' stood before this request's click handler runs.
        CheckYesNo()
    End Sub
    Private Sub ControlToDrag(ByVal ctrl As Control)

        Dim strDrag As String

        ' Drag.init is handed the control's client-side id, so the panel holding the message box
        ' can be dragged in the browser.
        strDrag = " <SCRIPT language='javascript'>" & "Drag.init(document.getElementById('" & ctrl.ClientID & "'), null, null, null, null, null, false, false); </SCRIPT>"
        ' Only the first script registered under a given key is emitted in a request, so repeated
        ' calls in one request add it once.
        Page.RegisterStartupScript("FocusScript", strDrag)

    End Sub
    Private Function SqlText(ByVal strValue As String) As String
        ' Doubles each apostrophe so text can sit inside a quoted SQL literal, for example O'Neil
        ' becomes O''Neil.
        Return Replace(strValue, "'", "''")
    End Function
    ''' <summary>
    ''' Sets up the shared dialog with Yes/No/Cancel buttons and disables the page's controls while
    ''' it is shown. Callers that want other buttons must change MB_Button after calling this,
    ''' because it resets the value to 3.
    ''' </summary>
    Private Sub CallMsgProperties()
        NBox.SetEnabledAll(False, Me)
        NBox.MB_Button = 3
        NBox.MB_Top = 50
        NBox.MB_Left = 150
        NBox.MB_Width = 300
        NBox.MB_Height = 150
        NBox.MB_ButtonWidth = 60

        ' All three buttons use the same form field name, so the posted value of "yesno" is the
        ' text of whichever button was pressed. CheckYesNo compares it against the texts set
        ' below.
        NBox.MB_IDYes = "yesno"
        NBox.MB_IDNo = "yesno"
        NBox.MB_IDCancel = "yesno"
        NBox.MB_ButtonYesText = "Yes"
        NBox.MB_ButtonNoText = "No"
        NBox.MB_ButtonCancelText = "Cancel"
        NBox.MB_Title = "Data Entry App... ..!!"
        NBox.MB_MessageFontSize = 10

        NBox.MB_Image = "d.gif"

        NBox.MB_TitleBarColor = Color.Orange
        NBox.MB_BoxColor = Color.LightSeaGreen
        NBox.MB_BoxShadowColor = Color.LightSalmon
        NBox.MB_TitleFontColor = Color.Maroon
        NBox.MB_TitleFontName = "Ariel"
        NBox.MB_TitleFontBold = True

        NBox.MB_ImageBorderSize = 5
        NBox.MB_ImageBorderColor = Color.Red
        NBox.MB_ImageBorderStyle = BorderStyle.Double

        NBox.MB_ButtonBackColor = Color.Green
        NBox.MB_ButtonBorderColor = Color.Red
        NBox.MB_ButtonBorderWidth = 4
        NBox.MB_ButtonBorderStyle = BorderStyle.Double

        NBox.MB_ButtonForeColor = Color.Yellow
        NBox.MB_ButtonFontBold = True

        NBox.MB_BorderWidth = 5
        NBox.MB_BorderStyle = BorderStyle.Double
        NBox.MB_BorderColor = Color.Honeydew
    End Sub
    Private Sub CheckYesNo()
        ' The Yes answer is routed by btnCommand. Add prepares a blank record with a fresh id, and
        ' Save writes the fields to EMPTAB.
        If Request.Form("yesno") = "Yes" And btnCommand = "Add" Then
            NBox.SetEnabledAll(True, Me)
            FunTextBoxesEnable()
            FunClearTextBoxes()
            FunGenEmpID()
            ' Every command button is disabled first and Save is then re-enabled, so Save is the
            ' only command left active for a new record. Swapping these two steps would leave Save
            ' disabled.
            ButtonSEnableDisable()
            cmdSave.Enabled = True
        ElseIf Request.Form("yesno") = "Yes" And btnCommand = "Save" Then

            ' SET DATEFORMAT DMY makes SQL Server read the date strings as day/month/year. Val
            ' turns salary text into a number: "12abc" gives 12 and an empty or non-numeric value
            ' gives 0.
            objclsServiceLayerExt.DBAdapTer("SET DATEFORMAT DMY " & _
            "INSERT INTO EMPTAB(" & _
            "empid," & _
            "name," & _
            "salary," & _
            "desig," & _
            "deptid," & _
            "doj," & _
            "dob) VALUES(" & _
            "'" & SqlText(txtEmpID.Text.Trim) & "'," & _
            "'" & SqlText(txtName.Text.Trim) & "'," & _
            "" & Val(txtSalary.Text.Trim) & "," & _
            "'" & SqlText(txtDesignation.Text.Trim) & "'," & _
            "'" & SqlText(txtDeptID.Text.Trim) & "'," & _
            "'" & SqlText(txtDoj.Text.Trim) & "'," & _
            "'" & SqlText(txtDob.Text.Trim) & "')")

            FunTextBoxesDisable()

            Call CallMsgProperties()
            ' Overrides the three-button layout from CallMsgProperties with a single button for
            ' the success notice.
            NBox.MB_Button = 1
            NBox.MB_Message = "Record Sucessfully Saved... .."
            Panel1.Controls.Add(NBox)

        ElseIf Request.Form("yesno") = "No" Then
            Response.Write("Button - No - Selected")
        ElseIf Request.Form("yesno") = "Cancel" Then
            Response.Write("Button - Cancel - Selected")
        ElseIf Request.Form("yesno") = "Yes" Then
            NBox.SetEnabledAll(True, Me)
        End If
        ' Cleared after every check, so an answer is handled at most once per command set.
        btnCommand = ""
    End Sub
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' Only records the intent and asks for confirmation. The add work runs in CheckYesNo when
        ' the Yes answer posts back.
        btnCommand = "Add"
        Call CallMsgProperties()
        NBox.MB_Message = "Do U Want To Add A New record... .. ???"
        Panel1.Controls.Add(NBox)

    End Sub
    Private Sub FunClearTextBoxes()
        cmdSave.Enabled = True
        txtEmpID.Text = ""
        txtName.Text = ""
        txtSalary.Text = ""
        txtDesignation.Text = ""
        txtDeptID.Text = ""
        txtDoj.Text = ""
        txtDob.Text = ""
    End Sub
    ''' <summary>
    ''' Clearing the fields enables Save, so disabling the fields afterward matters, because
    ''' FunTextBoxesDisable turns Save off again.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        FunClearTextBoxes()
        FunTextBoxesDisable()
        cmdSave.Enabled = False

        dgShowDB.Visible = False
    End Sub

    Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
        ' Matched by empid, which FunTextBoxesEnable keeps read-only, so editing can change every
        ' column except the key.
        objclsServiceLayerExt.DBAdapTer("UPDATE EMPTAB  SET " & _
        "name = '" & SqlText(txtName.Text.Trim) & "'," & _
        "salary = " & Val(txtSalary.Text.Trim) & "," & _
        "desig = '" & SqlText(txtDesignation.Text.Trim) & "'," & _
        "deptid = '" & SqlText(txtDeptID.Text.Trim) & "'," & _
        "doj = '" & SqlText(txtDoj.Text.Trim) & "'," & _
        "dob = '" & SqlText(txtDob.Text.Trim) & "'" & _
        " WHERE empid = '" & SqlText(txtEmpID.Text.Trim) & "'")

        Response.Write("Record Sucessfully Updated In The DataBase... ..")
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        objclsServiceLayerExt.DBAdapTer("DELETE FROM  EMPTAB WHERE empid = '" & SqlText(txtEmpID.Text.Trim) & "'")
        Response.Write("Record Sucessfully Deleted From The DataBase... ..")
        cmdSave.Enabled = False
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        FunTextBoxesEnable()

    End Sub
    Private Sub FunTextBoxesEnable()
        ' The employee id stays locked even in edit mode because UPDATE and DELETE locate the row
        ' by it.
        txtEmpID.Enabled = False
        txtName.Enabled = True
        txtSalary.Enabled = True
        txtDesignation.Enabled = True
        txtDeptID.Enabled = True
        txtDoj.Enabled = True
        txtDob.Enabled = True
        cmdDeptID.Enabled = True

        cmdDoj.Enabled = True
        cmdDob.Enabled = True
    End Sub
    Private Sub FunTextBoxesDisable()
        txtEmpID.Enabled = False
        txtName.Enabled = False
        txtSalary.Enabled = False
        txtDesignation.Enabled = False
        txtDeptID.Enabled = False
        txtDoj.Enabled = False
        txtDob.Enabled = False
        cmdDeptID.Enabled = False
        cmdSave.Enabled = False

        cmdDoj.Enabled = False
        cmdDob.Enabled = False
    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Saving is two-step: this asks for confirmation, and the INSERT runs in CheckYesNo on the
        ' Yes postback.
        btnCommand = "Save"

        If blnGetQtyFlag = True Then
            blnGetQtyFlag = False
            Exit Sub
        End If

        Call CallMsgProperties()
        NBox.MB_Message = "Do U Want To Save The record... .. ???"
        Panel1.Controls.Add(NBox)
    End Sub

    Private Sub FunGenEmpID()
        Dim intmaxCnt As Integer
        ' "EMP-ID-00" is nine characters, so SUBSTRING from position 10 takes the numeric tail;
        ' the largest value found is then used to build the next id.
        dtsRetVal = objclsServiceLayerExt.DBcon("SELECT MAX(CAST(SUBSTRING(empid, 10, 10) AS INT)) FROM EMPTAB", "6")
        intmaxCnt = 0
        ' On an empty table MAX returns NULL, whose ToString is an empty string, so Val yields 0
        ' and the first id becomes EMP-ID-001.
        intmaxCnt = Val(dtsRetVal.Tables("6").Rows(0)(0).ToString)
        ' Addition binds tighter than &, so the number is incremented before joining: a highest id
        ' of EMP-ID-0012 gives 12 + 1 and the new id EMP-ID-0013.
        txtEmpID.Text = "EMP-ID-00" & intmaxCnt + 1

    End Sub

    Private Sub cmdShowDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowDB.Click
        dgShowDB.Visible = True
        ' The table is queried again and rebound each time the grid is shown.
        dtsRetVal = objclsServiceLayerExt.DBcon("SELECT * FROM EMPTAB", "12")
        With dgShowDB
            .DataSource = dtsRetVal.Tables("12").DefaultView
            .DataBind()
        End With

    End Sub
    Private Sub dgShowDB_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles dgShowDB.PageIndexChanged

        ' The grid holds no data between requests, so changing pages sets the new index and then
        ' queries and binds again.
        dgShowDB.CurrentPageIndex = e.NewPageIndex
        dtsRetVal = objclsServiceLayerExt.DBcon("SELECT * FROM EMPTAB", "12")
        With dgShowDB
            .DataSource = dtsRetVal.Tables("12").DefaultView
            .DataBind()
        End With
    End Sub

    Private Sub dgDatagrid3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDatagrid3.SelectedIndexChanged
        dgDatagrid3.SelectedIndex = dgDatagrid3.SelectedIndex

        ' Copies the second cell of the chosen department row into the department field and hides
        ' the picker.
        txtDeptID.Text = dgDatagrid3.SelectedItem.Cells(1).Text
        pnlPanel2.Visible = False
        dgDatagrid3.Visible = False
    End Sub

    Private Sub dgDatagrid3_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles dgDatagrid3.PageIndexChanged
        With dgDatagrid3
            ' The selection is cleared so that a row highlighted on the old page is not shown as
            ' selected on the new one.
            .SelectedIndex = -1
            .CurrentPageIndex = e.NewPageIndex
            ' Table "14" is the name cmdDeptID_Click uses for the department query.
            .DataSource = dtsRetVal.Tables("14")
            .DataBind()
        End With
    End Sub


    Private Sub cmdDoj_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDoj.Click
        ' The old date is cleared before the calendar opens. The field is only filled again when a
        ' day is picked in calDoj_SelectionChanged.
        txtDoj.Text = ""
        calDoj.Visible = True
    End Sub

    Private Sub cmdDob_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDob.Click
        txtDob.Text = ""
        calDob.Visible = True
    End Sub
    Private Sub calDoj_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles calDoj.SelectionChanged
        ' CStr formats the chosen date in the server's current culture. The INSERT reads it under
        ' DMY order.
        txtDoj.Text = CStr(calDoj.SelectedDate)
        calDoj.Visible = False
    End Sub
    Private Sub calDob_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles calDob.SelectionChanged
        txtDob.Text = CStr(calDob.SelectedDate)
        calDob.Visible = False
    End Sub
    Private Sub cmdDeptID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDeptID.Click
        ' Loads every department into the picker grid under the table name "14", which
        ' dgDatagrid3_PageIndexChanged also reads.
        dtsRetVal = objclsServiceLayerExt.DBcon("SELECT deptid,name FROM DEPTTAB", "14")
        With dgDatagrid3
            .DataSource = dtsRetVal.Tables("14")
            .DataBind()
        End With
        pnlPanel2.Visible = True
        dgDatagrid3.Visible = True

    End Sub
    Private Sub ButtonSEnableDisable()
        cmdAdd.Enabled = False
        cmdUpdate.Enabled = False
        cmdEdit.Enabled = False
        cmdSave.Enabled = False
        cmdCancel.Enabled = False
        cmdDelete.Enabled = False
        cmdShowDB.Enabled = False
    End Sub

    ''' <summary>
    ''' Runs on every request that renders Panel1, so the drag script is registered each time the
    ''' panel is sent to the browser.
    ''' </summary>
    Private Sub Panel1_PreRender(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel1.PreRender
        ControlToDrag(Panel1)
    End Sub
End Class
