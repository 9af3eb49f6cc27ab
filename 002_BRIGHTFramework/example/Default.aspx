<%@ Page Language="C#" AutoEventWireup="false" Inherits="Example.Default" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>BRIGHT framework example</title></head>
<body runat="server">
  <form id="form" runat="server">
    <asp:ScriptManager ID="scmMain" runat="server" />
    <bs:Loader ID="ldrMain" runat="server" />
    <bs:Menu ID="mnuMain" runat="server" />
    <rb:Ribbon ID="rbnMain" runat="server">
      <rb:Group pTitleCustom="Articles" pExpandedYN="true">
        <rb:Item ID="itmReload" pTitleCustom="Reload" pUrl="Default.aspx" />
        <rb:Item ID="itmDelete" pTitleCustom="Delete" />
      </rb:Group>
    </rb:Ribbon>
    <bs:Message ID="msgResult" runat="server" pIsPopupYN="true" />
    <bs:Group ID="grpForm" runat="server" pMode="FORM" pTitleCustom="Article">
      <bs:Textbox ID="txtName" runat="server" pTitle="Name" pIsRequired="true" />
      <bs:Number ID="numPrice" runat="server" pTitle="Price" pDecimalEnabledYN="true" pMinValue="0" />
      <bs:List ID="lstColours" runat="server" pTitle="Colours" pMode="MULTIPLE" pLoadAsyncYN="true" />
      <bs:File ID="filPhoto" runat="server" pTitle="Photo" pTmpFolder="~/Temp" />
      <bs:Button ID="btnSave" runat="server" Text="Save" pEnableSync="true" />
    </bs:Group>
    <bs:Gridview ID="grdArticles" runat="server" pFilterEnabledYN="true" pExportCsvEnabledYN="true" pExportXlsEnabledYN="true" pExportPdfEnabledYN="true" pExportTemp="~/Temp" />
    <bs:Chartview ID="chtSales" runat="server" Height="300px" />
  </form>
</body>
</html>
