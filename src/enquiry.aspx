<%@ Page AutoEventWireup="false" CodeBehind="enquiry.aspx.vb" Inherits="_enquiry" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Enquiry</title></head>
<body>
<%= mUserPanel %>
<form id="form1" runat="server">
<asp:Label ID="Label1" runat="server" Text="Name" /> <asp:TextBox ID="txtName" runat="server" />
<asp:RequiredFieldValidator ID="RequiredFieldValidator01" runat="server" ControlToValidate="txtName" ErrorMessage="Enter your name" Text="*" /><br />
<asp:Label ID="Label5" runat="server" Text="Phone No" /> <asp:TextBox ID="txtPhNo" runat="server" /><br />
<asp:Label ID="Label6" runat="server" Text="Email ID" /> <asp:TextBox ID="txtEmail" runat="server" />
<asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="txtEmail" ErrorMessage="Enter your e-mail ID" Text="*" />
<asp:RegularExpressionValidator ID="RegularExpressionValidator1" runat="server" ControlToValidate="txtEmail" ErrorMessage="Enter a valid e-mail ID" Text="*" ValidationExpression="\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*" /><br />
<asp:Label ID="Label2" runat="server" Text="City" /> <asp:TextBox ID="txtCity" runat="server" />
<asp:RequiredFieldValidator ID="RequiredFieldValidator3" runat="server" ControlToValidate="txtCity" ErrorMessage="Enter your city" Text="*" /><br />
<asp:Label ID="Label4" runat="server" Text="Profession" /> <asp:DropDownList ID="Drop01" runat="server" /><br />
<asp:Label ID="Label3" runat="server" Text="Comments" /> <asp:TextBox ID="txtComment" runat="server" TextMode="MultiLine" />
<asp:RequiredFieldValidator ID="RequiredFieldValidator4" runat="server" ControlToValidate="txtComment" ErrorMessage="Enter your comments" Text="*" /><br />
<asp:CheckBox ID="CB01" runat="server" Text="I accept the Terms and Conditions" /><br />
<asp:ValidationSummary ID="ValidationSummary01" runat="server" />
<asp:Button ID="cmdSubmit" runat="server" Text="Submit" />
</form>
</body>
</html>
