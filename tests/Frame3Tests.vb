Imports Xunit

''' <summary>
''' What a user does on frame3.aspx, driven over HTTP against the site that run.sh started.
''' They share one database, so they run one by one.
''' </summary>
Public Class Frame3Tests
    Private Shared ReadOnly Fields As String() = {"txtEmpID", "txtName", "txtSalary", "txtDesignation", "txtDeptID", "txtDoj", "txtDob"}
    Private Shared ReadOnly Commands As String() = {"cmdAdd", "cmdEdit", "cmdUpdate", "cmdDelete", "cmdCancel", "cmdShowDB"}

    ''' <summary>Every row of EMPTAB, through Show DB and its pager.</summary>
    Private Shared Function ShowDb() As List(Of String())
        Dim b As New Browser()
        b.Click("cmdShowDB")
        Dim rows = b.GridRows("dgShowDB")
        While b.Link("dgShowDB", ">") IsNot Nothing
            b.FollowLink("dgShowDB", ">")
            rows.AddRange(b.GridRows("dgShowDB"))
        End While
        Return rows
    End Function

    Private Shared Function Row(ByVal empId As String) As String()
        Return ShowDb().SingleOrDefault(Function(r) r(0) = empId)
    End Function

    ''' <summary>Add, Yes, the fields, Save, Yes: returns the page after the saved box's button.</summary>
    Private Shared Function SaveEmployee(ByVal name As String, ByVal salary As String) As Browser
        Dim b As New Browser()
        b.Click("cmdAdd")
        b.Click("yesno", "Yes")
        b.Type("txtName", name)
        b.Type("txtSalary", salary)
        b.Type("txtDesignation", "Clerk")
        b.Type("txtDeptID", "D02")
        b.Type("txtDoj", "01/02/2020")
        b.Type("txtDob", "03/04/1990")
        b.Click("cmdSave")
        Assert.Contains("Do U Want To Save The record... .. ???", b.Html)
        b.Click("yesno", "Yes")
        Assert.Contains("Record Sucessfully Saved... ..", b.Html)
        Assert.Single(b.Html.Split({"name=""yesno"""}, StringSplitOptions.None).Skip(1))
        Assert.All(Fields, Sub(f) Assert.False(b.IsEnabled(f)))
        b.Click("yesno", "Yes")
        Assert.All(Commands.Concat(Fields), Sub(c) Assert.True(b.IsEnabled(c)))
        Return b
    End Function

    <Fact>
    Sub OpenShowsEmptyDisabledFields()
        Dim b As New Browser()
        Assert.All(Fields, Sub(f) Assert.Equal("", b.Field(f)))
        Assert.All(Fields, Sub(f) Assert.False(b.IsEnabled(f)))
        Assert.False(b.IsEnabled("cmdSave"))
    End Sub

    <Fact>
    Sub AddAsksThenYesClearsFieldsAndNumbersTheNewEmployee()
        Dim deleted = SaveEmployee("Gone", "1")
        Dim last = SaveEmployee("Kept", "1").Field("txtEmpID")
        deleted.Click("cmdDelete")
        Dim b As New Browser()
        b.Click("cmdAdd")
        Assert.Contains("Do U Want To Add A New record... .. ???", b.Html)
        Assert.All(Commands.Concat(Fields), Sub(c) Assert.False(b.IsEnabled(c)))
        Dim otherUser As New Browser() ' opens the page while this user's box is up
        b.Click("yesno", "Yes")
        Assert.Equal("EMP-ID-00" & (Val(last.Substring(9)) + 1), b.Field("txtEmpID"))
        Assert.All(Fields.Skip(1), Sub(f) Assert.True(b.IsEnabled(f) AndAlso b.Field(f) = "", f))
        Assert.All(Commands, Sub(c) Assert.False(b.IsEnabled(c), c))
        Assert.All({"cmdSave", "cmdDeptID", "cmdDoj", "cmdDob"}, Sub(c) Assert.True(b.IsEnabled(c), c))
    End Sub

    <Theory>
    <InlineData("No")>
    <InlineData("Cancel")>
    Sub NoOrCancelInTheBoxIsReported(ByVal answer As String)
        Dim b As New Browser()
        b.Click("cmdAdd")
        b.Click("yesno", answer)
        Assert.Contains("Button - " & answer & " - Selected", b.Html)
    End Sub

    <Fact>
    Sub SaveInsertsTheFieldsKeepingQuotesAndTakingSalaryThroughVal()
        Dim first = SaveEmployee("O'Brien", "1500").Field("txtEmpID")
        Dim second = SaveEmployee("Smith", "abc").Field("txtEmpID")
        Assert.NotEqual(first, second)
        Assert.Equal({first, "O'Brien", "1500", "Clerk", "D02", "01/02/2020", "03/04/1990"}, Row(first))
        Assert.Equal("0", Row(second)(2))
    End Sub

    <Fact>
    Sub EditEnablesTheFieldsButEmpId()
        Dim b As New Browser()
        b.Click("cmdEdit")
        Assert.All(Fields.Skip(1).Concat({"cmdDeptID", "cmdDoj", "cmdDob"}), Sub(f) Assert.True(b.IsEnabled(f), f))
        Assert.False(b.IsEnabled("txtEmpID"))
    End Sub

    <Fact>
    Sub UpdateWritesTheFieldsToTheRowOfEmpId()
        Dim b = SaveEmployee("Jones", "100")
        Dim id = b.Field("txtEmpID")
        b.Click("cmdEdit")
        b.Type("txtName", "Jones-Smith")
        b.Type("txtSalary", "250")
        b.Click("cmdUpdate")
        Assert.Contains("Record Sucessfully Updated In The DataBase... ..", b.Html)
        Assert.Equal({"Jones-Smith", "250"}, Row(id).Skip(1).Take(2))
    End Sub

    <Fact>
    Sub DeleteRemovesTheRowOfEmpId()
        Dim b = SaveEmployee("Brown", "300")
        Dim id = b.Field("txtEmpID")
        b.Click("cmdDelete")
        Assert.Contains("Record Sucessfully Deleted From The DataBase... ..", b.Html)
        Assert.False(b.IsEnabled("cmdSave"))
        Assert.Null(Row(id))
    End Sub

    <Fact>
    Sub CancelClearsAndDisablesTheFieldsAndHidesTheGrid()
        Dim b As New Browser()
        b.Click("cmdShowDB")
        Assert.Contains("id=""dgShowDB""", b.Html)
        b.Click("cmdEdit")
        b.Type("txtName", "typed")
        b.Click("cmdCancel")
        Assert.All(Fields, Sub(f) Assert.True(b.Field(f) = "" AndAlso Not b.IsEnabled(f), f))
        Assert.False(b.IsEnabled("cmdSave"))
        Assert.DoesNotContain("id=""dgShowDB""", b.Html)
    End Sub

    <Fact>
    Sub ShowDbPagesThroughEveryRow()
        While ShowDb().Count <= 5
            SaveEmployee("Paged", "1")
        End While
        Dim b As New Browser()
        b.Click("cmdShowDB")
        Dim first = b.GridRows("dgShowDB")
        Assert.Equal(5, first.Count)
        b.FollowLink("dgShowDB", ">")
        Dim second = b.GridRows("dgShowDB")
        Assert.NotEmpty(second)
        Assert.DoesNotContain(second(0)(0), first.Select(Function(r) r(0)))
    End Sub

    <Fact>
    Sub DeptPickerListsPagesAndSelectsADepartment()
        Dim b As New Browser()
        b.Click("cmdEdit")
        b.Click("cmdDeptID")
        Assert.Equal({"D01", "D02", "D03", "D04", "D05"}, b.GridRows("dgDatagrid3").Select(Function(r) r(1)))
        b.FollowLink("dgDatagrid3", ">")
        Assert.Equal({"D06", "D07"}, b.GridRows("dgDatagrid3").Select(Function(r) r(1)))
        b.FollowLink("dgDatagrid3", "Select")
        Assert.Equal("D06", b.Field("txtDeptID"))
        Assert.DoesNotContain("id=""dgDatagrid3""", b.Html)
    End Sub

    <Fact>
    Sub DateButtonShowsTheCalendarAndTheChosenDayFillsTheField()
        Dim b As New Browser()
        b.Click("cmdEdit")
        b.Type("txtDoj", "typed")
        b.Click("cmdDoj")
        Assert.Equal("", b.Field("txtDoj"))
        Assert.Contains("id=""calDoj""", b.Html)
        b.FollowLink("calDoj", "15")
        Dim chosen = Date.Parse(b.Field("txtDoj"))
        Assert.Equal(15, chosen.Day)
        Assert.Equal(Date.Today.Month, chosen.Month)
        Assert.DoesNotContain("id=""calDoj""", b.Html)
    End Sub

    <Fact>
    Sub PanelOfTheBoxIsDraggable()
        Dim b As New Browser()
        b.Click("cmdAdd")
        Assert.Matches("var Drag = \{ init: function", b.Html)
        Assert.Matches("<div id=""Panel1""[^>]*>\s*<div[^>]*>.*name=""yesno""", b.Html)
        Assert.Contains("Drag.init(document.getElementById('Panel1')", b.Html)
    End Sub
End Class
