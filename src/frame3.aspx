<%@ Page AutoEventWireup="false" Inherits="WebMsgBoxBetaTest.frame3" %>
<%@ Register TagPrefix="cc1" Namespace="Holool.Anwar.Web.Controls.UI.WebControlDraggerS" Assembly="StubControls" %>
<!DOCTYPE html>
<html>
<head>
    <title>Employee Data Entry</title>
</head>
<body>
    <form id="Form1" method="post" runat="server">
        <cc1:WebControlDraggerS ID="WebControlDraggerS1" runat="server" />
        <asp:Label ID="Label1" runat="server" Font-Bold="True" Font-Size="Large" Text="Employee Data Entry" />
        <table>
            <tr>
                <td><asp:Label ID="lblItemid" runat="server" Text="Emp ID" /></td>
                <td><asp:TextBox ID="txtEmpID" runat="server" /></td>
            </tr>
            <tr>
                <td><asp:Label ID="lblname" runat="server" Text="Name" /></td>
                <td><asp:TextBox ID="txtName" runat="server" /></td>
            </tr>
            <tr>
                <td><asp:Label ID="lblTotQty" runat="server" Text="Salary" /></td>
                <td><asp:TextBox ID="txtSalary" runat="server" /></td>
            </tr>
            <tr>
                <td><asp:Label ID="Label7" runat="server" Text="Designation" /></td>
                <td><asp:TextBox ID="txtDesignation" runat="server" /></td>
            </tr>
            <tr>
                <td><asp:Label ID="Label2" runat="server" Text="Dept ID" /></td>
                <td>
                    <asp:TextBox ID="txtDeptID" runat="server" />
                    <asp:Button ID="cmdDeptID" runat="server" Text="..." />
                    <asp:Panel ID="pnlPanel2" runat="server" Visible="False">
                        <asp:DataGrid ID="dgDatagrid3" runat="server" Visible="False" AllowPaging="True" PageSize="5">
                            <Columns>
                                <asp:ButtonColumn CommandName="Select" Text="Select" />
                            </Columns>
                        </asp:DataGrid>
                    </asp:Panel>
                </td>
            </tr>
            <tr>
                <td><asp:Label ID="Label3" runat="server" Text="DOJ" /></td>
                <td>
                    <asp:TextBox ID="txtDoj" runat="server" />
                    <asp:Button ID="cmdDoj" runat="server" Text="..." />
                    <asp:Calendar ID="calDoj" runat="server" Visible="False" />
                </td>
            </tr>
            <tr>
                <td><asp:Label ID="Label4" runat="server" Text="DOB" /></td>
                <td>
                    <asp:TextBox ID="txtDob" runat="server" />
                    <asp:Button ID="cmdDob" runat="server" Text="..." />
                    <asp:Calendar ID="calDob" runat="server" Visible="False" />
                </td>
            </tr>
        </table>
        <asp:Button ID="cmdAdd" runat="server" Text="Add" />
        <asp:Button ID="cmdSave" runat="server" Text="Save" />
        <asp:Button ID="cmdEdit" runat="server" Text="Edit" />
        <asp:Button ID="cmdUpdate" runat="server" Text="Update" />
        <asp:Button ID="cmdDelete" runat="server" Text="Delete" />
        <asp:Button ID="cmdCancel" runat="server" Text="Cancel" />
        <asp:Button ID="cmdShowDB" runat="server" Text="Show DB" />
        <asp:Button ID="cmdBackToMain" runat="server" Text="Back To Main" />
        <asp:DataGrid ID="dgShowDB" runat="server" AllowPaging="True" PageSize="5" />
        <asp:Panel ID="Panel1" runat="server" Style="position: absolute; left: 0px; top: 0px; z-index: 10" />
    </form>
</body>
</html>
