<%@ Page Language="C#" AutoEventWireup="false" Inherits="Example.Default" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>BRIGHT framework example</title></head>
<body runat="server">
  <form id="form" runat="server">
    <asp:ScriptManager ID="scmMain" runat="server" />
    <bs:Menu ID="mnuMain" runat="server" />
    <bs:Message ID="msgResult" runat="server" />
    <bs:Group ID="grpForm" runat="server" pMode="FORM" pTitleCustom="Article">
      <bs:Textbox ID="txtName" runat="server" pTitle="Name" pIsRequired="true" />
      <bs:Number ID="numPrice" runat="server" pTitle="Price" pDecimalEnabledYN="true" pMinValue="0" />
      <bs:Button ID="btnSave" runat="server" Text="Save" />
    </bs:Group>
    <bs:Gridview ID="grdArticles" runat="server" pExportCsvEnabledYN="true" pExportXlsEnabledYN="true" pExportPdfEnabledYN="true" pExportTemp="~/Temp" />
  </form>
</body>
</html>
