<%@ Page Language="vb" AutoEventWireup="false" EnableEventValidation="true" CodeFile="DoctorLeave.aspx.vb" Inherits="OP_DoctorLeave" %>

<!DOCTYPE html>

<html xmlns="http://www.w3.org/1999/xhtml">
<head id="Head1">
    <link href="../css/style.css" rel="stylesheet" type="text/css" />
    <link href="../Content/Appointment.css" rel="stylesheet" />
    <link href="../Scripts/lib/theme/jquery-ui.min.css" rel="stylesheet" type="text/css" />
    <script src="../Scripts/lib/jquery.min.js" type="text/javascript"></script>
    <script src="../Scripts/lib/jquery-ui.min.js" type="text/javascript"></script>
    <script src="../Scripts/DoctorLeave.js" type="text/javascript"></script>
    <%= Request("Module") %>
</head>
<body class="bodyclass">
    <form id="DischargeRequest" runat="server">
    <asp:ScriptManager ID="ScriptManager1" runat="server">
    </asp:ScriptManager>
    <asp:UpdateProgress ID="divLoadMessage" runat="server">
        <ProgressTemplate>
            <div class="divLoadStatus">
                Processing.. Please Wait...</div>
        </ProgressTemplate>
    </asp:UpdateProgress>
    <div id="divMessage" class="divLoadStatus" style="display: none">
    </div>
    <asp:UpdatePanel ID="updMessage" runat="server">
        <ContentTemplate>
            <div style="width: 100%;">
                <div id="divMain" class="LGShadow LGBorder" style="float: left; width: 98%; margin: 10px;
                    background-color: white">
                    <table style="width: 100%; padding: 10px;">
                        <tr>
                            <td>
                                <input type="text" id="txtDocname" placeholder="Doctor" style="width: 60%;box-sizing: border-box;"
                                    autocomplete="off" class="Mandatory" runat="server" />
                                <input type="hidden" id="hidDocCode" runat="server" />
                                   <input id="hdnShowMessage" type="hidden" runat="server" />
                            </td>
                            <td>
                                <input type="text" id="txtDateFrom" runat="server" maxlength="10" placeholder="From Date"
                                    style="width: 70px;" readonly />
                                <asp:Label ID="txtDay" Style="width: 150px; font-weight: bold; background-color: rgb(226, 236, 239);
                                    padding: 5px;" runat="server">Day From</asp:Label>
                            </td>
                            <td>
                                <input type="text" id="txtDateTo" runat="server" maxlength="10" placeholder="To Date"
                                    style="width: 70px" readonly />
                                <input type="hidden" id="dayFrom" runat="server" />
                                <input type="hidden" id="dayTo" runat="server" />
                                <asp:Label ID="txtToDay" Style="width: 150px; font-weight: bold;
                                    background-color: rgb(226, 236, 239); padding: 5px;" runat="server" Text="Day To">Day To</asp:Label>&nbsp&nbsp
                            </td>
                            <td>
                                <asp:Button ID="btnCreateSession" CssClass="NewButton BtnStyle" Width="132px" Height="32px"
                                    runat="server" Text="Show Session [Alt+H]" AccessKey="H" ToolTip="Show All Session" />
                                <div class="LGShadow LGBorder" id="divsession" runat="server" style="box-sizing: border-box;
                                            overflow: hidden; float: left; padding: 10px; width: 100%">
                                            <asp:GridView ID="grdSession" ApplyStyleSheetSkin="true" CssClass="CommonTable dataTable"
                                                AutoGenerateColumns="False" CellSpacing="0" SortedAscendingCellStyle-BorderColor="Black"
                                                runat="server" CellPadding="4" AllowPaging="false" PageSize="9" GridLines="None"
                                                Style="width: 100%" ShowHeader="true" ShowHeaderWhenEmpty="true">
                                                <RowStyle Height="30px" />
                                                <AlternatingRowStyle Height="30px" />
                                                <HeaderStyle Height="30px" />
                                                <PagerSettings Mode="NumericFirstLast" FirstPageText="First" NextPageText="Next"
                                                    PreviousPageText="Prev." LastPageText="Last" />
                                                <PagerStyle CssClass="pgr" />
                                                <Columns>
                                                    <asp:TemplateField HeaderText="Date" HeaderStyle-Width="29%">
                                                        <ItemTemplate>
                                                                <asp:Label ID="lblDate" ApplyStyleSheetSkin="true" Text='<%# Convert.ToString(Eval("DO_DATE", "{0:dd/MM/yyyy}")) %>'
                                                                runat="server"></asp:Label>
                                                                <input type="hidden" id="hidSessionID" value='<%# Bind("CS_CODE") %>' runat="server" />
                                                            </ItemTemplate>
                                                    </asp:TemplateField>
                                                    <asp:TemplateField HeaderText="Consulting Session" HeaderStyle-Width="28%">
                                                        <ItemTemplate>
                                                                <asp:Label ID="lblSession" ApplyStyleSheetSkin="true" Text='<%# Bind("CSC_DESC") %>'
                                                                runat="server"></asp:Label>
                                                            </ItemTemplate>
                                                    </asp:TemplateField>
                                                    <asp:TemplateField HeaderText="select" HeaderStyle-Width="15%">
                                                        <HeaderTemplate>
                                                                <label>
                                                                    Select</label>
                                                                <input type="checkbox" class="chkMainGrid" checked value="Select" id="chkAll" runat="server" />
                                                            </HeaderTemplate>
                                                        <ItemTemplate>
                                                                <input type="checkbox" class="chkSubGrid" id="chkSalect" checked='<%# Bind("Status") %>' runat="server" />
                                                            </ItemTemplate>
                                                        <HeaderStyle CssClass="HDRCENTER head BatchNo" HorizontalAlign="Center" />
                                                        <ItemStyle CssClass="" HorizontalAlign="Center" />
                                                    </asp:TemplateField>
                                                </Columns>
                                            </asp:GridView>
                                            </div>
                                    </td>
                                    <td style="width: 60%">
                                        <div id="divPrevious" runat="server" class="LGShadow LGBorder" style="box-sizing: border-box;
                                            overflow: hidden; float: left; padding: 10px; width: 100%">
                                            <asp:Repeater ID="RptPreviousLeaves" runat="server">
                                                <HeaderTemplate>
                                                    <table style="width: 100%; text-align: left">
                                                        <tr style="height: 25px">
                                                            <th style="width: 20px;">
                                                                S.No
                                                            </th>
                                                            <th>
                                                                Date
                                                            </th>
                                                            <th>
                                                                Session
                                                            </th>
                                                            <th>
                                                                Remarks
                                                            </th>
                                                        </tr>
                                                    </table>
                                                </HeaderTemplate>
                                                <ItemTemplate>
                                                        <tr>
                                                            <td>
                                                                <div class="LGBorder DoctorDiv" style="min-height: 10px; background-color: rgb(240, 240, 240);">
                                                                    <div style="float: left; position: relative;font-size: 15px;font-weight: bold;margin-top: -4px;">
                                                                        <%# Convert.ToString(New GenFunction().GetDateString(Eval("SH_DATE"), "dd/MM/yyyy"))%>
                                                                        <input type="hidden" id="hidLeaveDate" value='<%# Convert.ToString(Eval("SH_DATE"))%>'
                                                                            runat="server" />
                                                                    </div>
                                                                    <asp:ImageButton runat="server" ApplyStyleSheetSkin="true" ID="btnEdit" class="NewButton"
                                                                        CommandName="E" CommandArgument='<%# Convert.ToString(Eval("SH_DATE", "{0:dd/MM/yyyy}").ToString) %>'
                                                                        ImageUrl="~/img/Edit.png" Style="padding: 1px;
                                                                            margin-top: 1px" />
                                                                    <asp:Repeater ID="RptSession" runat="server">
                                                                        <HeaderTemplate>
                                                                            <table style="width: 100%">
                                                                        </HeaderTemplate>
                                                                        <ItemTemplate>
                                                                            <tr>
                                                                                <td style="width:20px;">
                                                                                      <%# Convert.ToString(Container.ItemIndex + 1)%>
                                                                                </td>
                                                                                <td>
                                                                                    <%# Convert.ToString(New GenFunction().GetDateString(Container.DataItem("SH_DATE"), "dd/MM/yyyy"))%>
                                                                                </td>
                                                                                <td>
                                                                                    <%# Convert.ToString(Container.DataItem("CS_DESC"))%>
                                                                                </td>
                                                                                <td style="max-width: 150px;white-space: nowrap;overflow: hidden;text-overflow: ellipsis;" title='<%# HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("REMARKS")))%>'>
                                                                                    <%# HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("REMARKS")))%>
                                                                                </td>
                                                                            </tr>
                                                                        </ItemTemplate>
                                                                        <FooterTemplate>
                                                                            </table>
                                                                        </FooterTemplate>
                                                                    </asp:Repeater>
                                                                </div>
                                                            </td>
                                                        </tr>
                                                </ItemTemplate>
                                                <FooterTemplate>
                                                        </table>
                                                    </FooterTemplate>
                                            </asp:Repeater>
                                            </div>
                                        <textarea id="txtRemarks" class="Mandatory" maxlength="100" rows="2" runat="server"
                                            style="width: 35%; margin-top: 2px; vertical-align: middle; resize: none"></textarea>
                                        <input type="button" value="Save [Alt+S]" disabled id="btnSave" title="Click Here To Save Leave"
                                            class="NewButton BtnStyle" accesskey="S" runat="server" />
                                <asp:Button ID="btnClear" runat="server" AccessKey="C" CssClass="NewButton BtnStyle"
                                    Text="Clear [Alt+C]" ToolTip="Click Here To Clear Values" />
                                <input type="button" value="Close [Alt+O]" id="btnclose" runat="server" title="Click Here To Close Window"
                                    class="NewButton BtnStyle" accesskey="O" />
                                <input type="button" id="btnPtFill" style="display: none" runat="server" />
                            </td>
                        </tr>
                    </table>
                </div>
            </div>
            <div id="AppCountDiv" style="display: none">
                <div id="divAppcnt" class="msgclass" runat="server">
                    <b>Dr.
                        <label id="lbldrname" runat="server">
                        </label>
                    </b>already have appointments on
                    <label id="lblAppDate" runat="server">
                    </label>
                    .Please reschedule appointment to another day.</div>
            </div>
            <input type="hidden" id="hidScrollHeight" runat="server" />
        </ContentTemplate>
    </asp:UpdatePanel>
    <!--SummaryDiv"-->
     <div id="divconfirmation" title="Confirmation"  class ="confirmation " style="display: none;">
                            </div>
    </form>
</body>
</html>
