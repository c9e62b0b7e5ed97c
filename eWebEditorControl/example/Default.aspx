<%@ Page Language="C#" AutoEventWireup="false" ValidateRequest="false" %>
<%@ Register Assembly="eWebEditorControl" Namespace="eWebEditorControl" TagPrefix="ew" %>
<html>
<head><title>eWebEditor example</title></head>
<body>
<form id="form1" runat="server">
<ew:eWebEditor ID="Content" runat="server" Width="600px" Height="300px" />
<input type="submit" value="Save" />
</form>
</body>
</html>
