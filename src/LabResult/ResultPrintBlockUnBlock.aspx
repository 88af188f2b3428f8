<%@ Page Language="VB" AutoEventWireup="false" Inherits="LabResult_PrintBlockUnblock"
    EnableEventValidation="false" Debug="true" CodeBehind="ResultPrintBlockUnBlock.aspx.vb" %>

<!DOCTYPE html>
<html>
<head>
    <title>Result Print Block UnBlock</title>
    <link href="../Include/Css/Style.css" rel="stylesheet" type="text/css" />
    <script src="../include/Script/Lab/labGeneral.js" type="text/javascript"></script>
    <script src="../include/Script/jquery-ui.js" type="text/javascript"></script>
    <link href="../Include/Css/jquery-ui.css" rel="stylesheet" type="text/css" />
    <script src="../Include/Script/Jquery/jquery.min.js" type="text/javascript"></script>
    <link href="../Include/Css/lordebexNew.css" rel="stylesheet" type="text/css" />
    <script src="../Include/Script/knockout.min.js" type="text/javascript"></script>
    <script src="../Include/css/fontawesome/js/all.min.js" type="text/javascript"></script>
    <link href="../Include/css/fontawesome/css/fontawesome.css" rel="stylesheet" type="text/css" />
    <link href="../Include/css/fontawesome/css/all.css" rel="stylesheet" type="text/css" />
    <link href="../Include/Css/Bootstrap/bootstrap.min.css" rel="stylesheet" type="text/css" />
    <style>
        .darkcolor
        {
            background-color: #3399ff !important;
            color: rgb(255, 255, 255);
            height: 26px;
            font-weight: 500 !important;
        }
        .lightcolor
        {
            Height: '.27';
            background-color: #9FC6E7;
        }
        label
        {
            font-weight: bold;
        }
    </style>
</head>
<body>
    <form id="DischargeRequest" runat="server">
        <asp:ScriptManager ID="ScriptManager1" runat="server">
        </asp:ScriptManager>
        <!--SummaryDiv"-->
        <div style="padding: 0px; background-color: #fff;" class="PageHead">
            <div style="padding-bottom: 10px; background-color: #FFF;font-size:12px; border:1px solid #3399ff; padding-bottom:10px;">
                <table style="width: 100%; margin-top: 8px;">
                    <tr>
                        <td align="right">
                            <label style="cursor: pointer" title="">
                                <img src="../Images/ViewIcon.png" alt="" />
                                <label style="cursor: pointer" title="" onclick="GetPatientDetails();">
                                    Patient:</label>
                                <label id="lblPtName" style="color: #3366FF; font-weight: bold; width: 60%">
                                </label>
                            </label>
                        </td>
                        <td align="right">
                            <label>
                                Clinic:</label>
                        </td>
                        <td>
                            <select id="cmbClinic" style="width: 62%;" runat="server">
                            </select>
                        </td>
                        <td style="width: 15%; padding-left: 10px;">
                               <select id="cmbWiseSelection" runat="server" class="Search" style="width: 90%;">
                               </select>
                        </td>
                        <td>
                            <input type="text" id="txtBillNo" runat="server" onblur="GetBIllNumber(this);" class="Mandatory"
                                style="width: 75% !important; box-sizing: border-box" pasteable="true" maxlength="10" />
                        </td>
                        <td>
                            <input type="text" id="txtPtNo" runat="server" onblur="GetPatientNumber(this);"
                                pasteable="true" maxlength="10" style="width: 60% !important; box-sizing: border-box"
                                class="Mandatory" />
                        </td>
                        <td>
                            <input type="text" id="txtserviceno" runat="server" class="Mandatory" style="width: 60% !important; box-sizing: border-box"
                                pasteable="true" maxlength="10" />
                        </td>
                        <td>
                            <select id="cmbPatType" runat="server">
                                <option value="0">--Type--</option>
                                <option value="C">Cash</option>
                                <option value="M">Complimentary</option>
                                <option value="R">Credit</option>
                                <option value="I">Inpatient</option>
                                <option value="O">OP-Credit</option>
                            </select>
                        </td>
                    </tr>
                </table>
                <div class="col-sm-7" style="width: 600px; margin-top: 10px; height: 358px; overflow: auto;
                    border: 1px solid brown;">
                    <table style="width: 100%; margin-top: 10px;">
                        <tr>
                            <td style="width: 30%; border: 1px solid #0066ff; background-color: #0066ff; color: #fff;">
                                <label>
                                    Block Result Print</label>
                            </td>
                        </tr>
                        <tr>
                            <td colspan="2" style="width: 418px; margin-right: 3px; text-align: center;">
                                &nbsp;
                            </td>
                        </tr>
                        <tr>
                            <td>
                                <textarea id="txtReason" runat="server" class="Mandatory" style="width: 97%; font-weight: bold;"
                                    maxlength="99"></textarea>
                            </td>
                        </tr>
                        <tr>
                            <td>
                                <input type="checkbox" runat="server" id="chkApplayToAllResutlSameBill" />
                                <label>
                                    Apply All Same Bill/Patient</label>
                            </td>
                        </tr>
                        <tr>
                            <td>
                                <input type="button" id="btnSaveBlockprint" runat="server" class="NewButton" value="Save [Alt+S]"
                                    style="width: 100px;" accesskey="S" />
                                <input type="button" id="btnUblockprint" runat="server" class="NewButton" value="UnBLock"
                                    style="display: none;" />
                                &nbsp;&nbsp;&nbsp;
                        <input type="button" id="btnCancel" runat="server" class="NewButton" value="Cancel"
                                    style="width: 100px;" />
                                <input type="hidden" id="hidBmcSlno" runat="server" />
                                <input type="hidden" id="hidBmcCnt" runat="server" />
                                <input type="hidden" id="hidpdCode" runat="server" />
                                <input type="hidden" id="hidPtNo" runat="server" />
                                <input type="hidden" id="hidTestPdCode" runat="server" />
                                <input type="hidden" id="hidbtn" runat="server" />
                            </td>
                        </tr>
                    </table>
                </div>
                <div class="col-sm-7" style="width: 500px; margin-top: 35px; margin-left: 40px;
                    overflow: auto; height: 350px; border: 1px solid brown;">
                    <table style="width: 100%">
                        <tr>
                            <td style="width: 30%; border: 1px solid #0066ff; background-color: #0066ff; color: #fff;">
                                <label>
                                    UnBlock Result Print</label>
                            </td>
                        </tr>
                        <tr>
                            <td colspan="2" style="width: 418px; margin-right: 3px; text-align: center;">
                                &nbsp;
                            </td>
                        </tr>
                        <tr>
                            <td>
                                <textarea id="txtUBReason" runat="server" class="Mandatory" maxlength="99" style="width: 97%;"></textarea>
                            </td>
                        </tr>
                        <tr>
                            <td>
                                <input type="checkbox" runat="server" id="chkUbCheckAll" />
                                <label>
                                    UnBlock All</label>
                            </td>
                        </tr>
                        <tr>
                            <td>
                                <input type="button" id="btnUnBlock" runat="server" class="NewButton" value="Unblock"
                                    style="width: 100px" />
                                <input type="button" id="btnUBCancel" runat="server" class="NewButton" value="Cancel"
                                    style="width: 100px;" />
                                <input type="hidden" id="hidUBBmcSlno" runat="server" />
                                <input type="hidden" id="hidUBBmcCnt" runat="server" />
                                <input type="hidden" id="hidUBpdCode" runat="server" />
                                <input type="hidden" id="hidUBPtNo" runat="server" />
                                <input type="hidden" id="hidUBTestPdCode" runat="server" />
                                <input type="hidden" id="hiUbdbtn" runat="server" />
                            </td>
                        </tr>
                    </table>
                </div>
            </div>
            </div>
            <!--SummaryDiv"-->
    </form>
</body>
</html>
