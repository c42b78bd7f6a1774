<%@ Page Language="vb" AutoEventWireup="false" Inherits="Theatre_PatientNoWiseMedicineRequisition"
    CodeBehind="~/Theatre/PatientNoWiseMedicineRequisition.aspx.vb" %>

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">
<html xmlns="http://www.w3.org/1999/xhtml">
<head runat="server">
    <title></title>   
    <link rel="shortcut icon" href="../Img/favicon.ico" />
    <link href="../css/EMRStyle.css" rel="stylesheet" type="text/css" />
    <link href="../CSS/EMRPatientRecord.css" rel="stylesheet" type="text/css" />
    <link href="../css/NSStyle.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="../jqueryui/js/jquery-1.9.0.js"></script>
    <script type="text/javascript" src="../jqueryui/js/jquery-ui-1.10.0.custom.js"></script>
    <link href="../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css" rel="stylesheet" />
    <script type="text/javascript" src="../jqueryui/js/jquery.dataTables.js"></script>
    <script type="text/javascript" src="../jqueryui/js/date.js"></script>
    <link type="text/css" href="../css/basic.css" rel="stylesheet" media="screen" />
    <link type="text/css" rel="Stylesheet" href="../CSS/bluestyle.css" /> 
    <link href="../CSS/StyleForms.css" type="text/css" rel="stylesheet" />
    <script type="text/javascript">
        function GetDetails(row) {
            $('#hidDrslno').val($(row).find('input:hidden').val());
            $('#btnGetDetails').click();
        }
        function SetRequestDataTable() {
            $('#RequistionsDiv table').dataTable({ paging: false });
        }
        function SetDetailsDataTable() {
            $('#RequestDetailsDiv table').dataTable({ paging: false });
        }
        // Bound on the document, as the UpdatePanel renders the box again after each postback.
        $(document).on('keydown', '#txtPtno', function (e) {
            if (e.which == 13) {
                e.preventDefault();
                $('#btnrefresh').click();
            }
        });
    </script>
</head>
<body>
    <form id="form1" runat="server">
    <asp:ScriptManager ID="scripmanager1" runat="server">
    </asp:ScriptManager>
    <div id="SummaryDiv" style="width: 99.9%; height: 100%; padding:1px !important;box-sizing: border-box;">
       <asp:UpdateProgress
                ID="UpdateProgess1" runat="server">
                <ProgressTemplate>
                    <div class="divNormalMessage">
                        Processing.. Please Wait...</div>

                </ProgressTemplate>
            </asp:UpdateProgress>
        <asp:UpdatePanel runat="server" ID="UpdParameter">
            <ContentTemplate>
                <div class="divOuter">
                    <table style="width: 100%">
                        <tr>
                            <td style="width: 50%">
                                <div class="divline">
                                    Patient No
                                    <input type="text" id="txtPtno" runat="server" />
                    </div>
                    </td>
                    <td>
                    <div style="float: left; position: relative;text-align: left; ">
                        From
                        <input type="checkbox" id="chkTheatOutlet" runat="server" checked="true" /><label
                            for="chkTheatOutlet">
                            Theatre Outlet</label>
                        <input type="checkbox" id="chkAll" runat="server" />
                    </div>
                    <div id="RequistionsDiv" style="width: 100%;box-sizing: border-box;">
                        <asp:Repeater ID="RptRequistions" runat="server">
                            <HeaderTemplate>
                                    <table style="width: 99%" rules="all" class="FixedTables">
                                        <thead>
                                            <tr style="height: 20px; font-weight: bold" bgcolor="#f4c3a4" class="HeadingTable">
                                                <td style="width:2% !important">
                                                    #
                                                </td>
                                                <td style="width:10% !important">
                                                    Pt.No
                                                </td>
                                                 <td style="width:10% !important">
                                                    Name
                                                </td>
                                                <td style="width:10% !important">
                                                    Date
                                                </td>
                                                <td style="width:16% !important">
                                                    Theatre
                                                </td>
                                                <td style="width: 20% !important">
                                                    Surgeon
                                                </td>
                                                <td style="width: 10% !important;text-align:center">
                                                    Priority
                                                </td>
                                                <td style="width: 10% !important;text-align:center">
                                                    Ward Type
                                                </td>
                                                <td style="width: 12% !important">
                                                    Billing Status
                                                </td>
                                            </tr>
                                        </thead>
                                        <tbody style="overflow: auto;">
                            </HeaderTemplate>
                            <ItemTemplate>
                                <tr bgcolor="#f4f4f4" onclick="GetDetails(this);">
                                    <td style="width:2% !important;padding-left:2px">
                                        <%# Container.ItemIndex + 1%>
                                        <input type="hidden" id="hiddrgslno" runat="server" value='<%# Container.DataItem("DR_SLNO")%>' />
                                    </td>
                                    <td style="width:10% !important">
                                        <%# Container.DataItem("PT_NO")%>
                                    </td>
                                    <td style="width:10% !important">
                                        <%# Container.DataItem("PATIENTNAME")%>
                                    </td>
                                    <td style="width:10% !important">
                                        <%# New GenFunction().GetDateString(Container.DataItem("DRD_DATE"), "dd/MM/yyyy hh:mm tt")%>
                                    </td>
                                    <td style="width:16% !important">
                                        <%# Container.DataItem("OUC_DESC")%>
                                    </td>
                                    <td style="width:20% !important">
                                        <%# Container.DataItem("DOC_NAME")%>
                                    </td>
                                    <td style="width:10% !important;text-align:center">
                                        <%# If(Container.DataItem("DRC_PRIORITY") = "H", "<span class='Legend LGBorder LGShadow EmergancyStatus'>High</span>", "<span class='Legend LGBorder' style='color:black;font-weight:bold;'>Low</span>")%>
</td>
                                    <td style="width:10% !important;text-align:center">
                                        <%# If(Container.DataItem("STAT") = "IP", "<span class='Legend LGBorder LGShadow ArrivedSatus'>IP</span>", "<span class='Legend LGBorder LGShadow ConfirmStatus'>OP</span>")%>
                                    </td>
                                     <td style="width:12% !important">
                                        <%# If(Container.DataItem("BILLED") = "Y", "<img src='../img/Billed.png' title='BILLED'/>", "")%>
                                    </td>
                                </tr>
                            </ItemTemplate>
                
                <FooterTemplate>
                            </tbody>
                                </table>
                            </FooterTemplate>
        </asp:Repeater>
        </div>
        <div id="RequestDetailsDiv" style="width: 99%; height: 350px;margin-top: 4px;float: left;">
            <asp:Repeater ID="rptRequestDetails" runat="server">
                <HeaderTemplate>
                     <table style="width: 100%" rules="all" class="FixedTables">
                                        <thead>
                                            <tr style="height: 25px; font-weight: bold" bgcolor="#CCC9C9" class="HeadingTable">
                                                <td style="width:2%;padding-left:2px">
                                                    #
                                                </td>
                                                <td style="width:78% !important">
                                                    Medicine
                                                </td>
                                                <td style="width:18% !important;text-align:center">
                                                    Quantity
                                                </td>
                                                <td style="display: none;">
                                                    Rate
                                                </td>
                                            </tr>
                                        </thead>
                                        <tbody style="overflow: auto;">
                </HeaderTemplate>
                <ItemTemplate>
                                <tr bgcolor="#f4f4f4">
                                    <td style="width:2%;padding-left:2px">
                                        <%# Container.ItemIndex + 1%>
                                    </td>
                                    <td style="width:78% !important">
                                        <%# Container.DataItem("ITC_DESC")%>
                                    </td>
                                    <td style="width:18% !important;text-align:center">
                                        <%# Container.DataItem("DRN_QTY")%>
                                    </td>
                                    <td style="display: none;">
                                        <%# Container.DataItem("ITN_RATE")%>
                                    </td>
                                </tr>
                            </ItemTemplate>
                <FooterTemplate>
                            </tbody>
                                </table>
                            </FooterTemplate>
            </asp:Repeater>
                    </div>
                </div>
                <input type="button" id="btnrefresh" runat="server" value="btndummy" style="display: none;" />
                <input type="button" id="btnGetDetails" runat="server" value="btndummy" style="display: none;" />
                <input type="hidden" id="hidDrslno" runat="server" />
            </ContentTemplate>
        </asp:UpdatePanel>
    </div>
    </form>
</body>
</html>
