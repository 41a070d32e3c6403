<%@ Page Language="VB" AutoEventWireup="false" CodeFile="BirthEntry.aspx.vb" Inherits="IP_BirthEntry" %>

<!DOCTYPE html >
<html xmlns="http://www.w3.org/1999/xhtml">

<head runat="server">

    <meta content="width=device-width, initial-scale=1.0, maximum-scale=1.0, user-scalable=0" name="viewport" />
    <title>Birth Entry</title>
    <link href="../css/EMRStyle.css" rel="stylesheet" type="text/css" />
    <link href="../css/FDStyle.css" rel="stylesheet" type="text/css" />
    <link href="../css/EMRPatientRecord.css" rel="stylesheet" type="text/css" />

    <style type="text/css">
        .modalBackground {
            background-color: black;
            filter: alpha(opacity=90);
            opacity: 0.8;
        }
        
        .modalPopup {
            background-color: transparent;
            border-width: 0px;
            -moz-border-radius: 5px;
            -webkit-border-radius: 5px;
            border-radius: 10px;
        }
    </style>

    <link href="../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript" src="../jqueryui/js/jquery.datetimepicker.js" charset="utf-8"></script>
    <link href="../CSS/jquery.datetimepicker.css" rel="stylesheet" type="text/css" />
    <link href="../CSS/jquery-DT-pagination.css" rel="stylesheet" type="text/css" />

    <script type="text/javascript">
       
        $(document).ready(function () {

            if ('<%=Request("Module")%>' == 'NS') {
                    if ('<%=Request("ReqType")%>' == 'NS') {

                    var btnAdmSave = document.getElementById('<%=btnAdmSave.ClientID%>');
                    btnAdmSave.style.visibility = 'hidden';

                }
                else {
                    if ($('#<%=hidSlno.ClientID%>').val() != '') {

                        var btnAdmissionSave = document.getElementById('<%=btnAdmissionSave.ClientID%>');
                        btnAdmissionSave.style.visibility = 'hidden';

                    }
                }

            }
            else {
                if ('<%=Request("From")%>' == 'Nur') {
                    $('#btnBack').hide();
                } else {
                    $('#btnBack').hide();
                }
            }

        });


        var xmlHttp
        var xmlHttp


        function ShowHideTR(cID) {
            var chkId = document.getElementById(cID);
            var YesTR = document.getElementById("trAuthInfo");

            if (chkId) {
                var YesTR = document.getElementById("trAuthInfo");
                if (YesTR) {
                    if (chkId.checked == true) {
                        YesTR.style.visibility = 'visible';
                        YesTR.style.display = 'table-row';
                        document.getElementById('MainContent_txtauthorityinformed').className = "AppSearchText Mandatory";
                    }
                    else {
                        YesTR.style.visibility = 'hidden';
                        YesTR.style.display = 'none';
                        document.getElementById('MainContent_txtauthorityinformed').className = "";

                    }
                }
            }
            return false;
        }

    </script>
  
     
</head>
<body>
    <form id="form1" runat="server" autocomplete="off">   
    <div id="titile" runat="server" class="TitleDisplay">
                Birth Entry

               <div id="DivRightCloseButton11" runat="server" style="position: fixed; top: 0px; right: 4px; width: 15px; height: 20px; border-bottom-color: white; border-bottom-width: 1px; background-color: rgb(211, 71, 27); z-index: 1">
                   <img src="../Img/whiteclose.png" id="btnDialogClose" style="margin-left: -3px;" title="Close">
               </div>
            </div>
    <asp:ScriptManager ID="ScriptManager1" runat="server">
    </asp:ScriptManager>
    <asp:UpdateProgress ID="updateProgress2" runat="server">
        <ProgressTemplate>
                    <div class="divLoadStatus" style="top: 40px">
                        Processing...Please Wait...
                    </div>
                </ProgressTemplate>
    </asp:UpdateProgress>
    <asp:TextBox ID="lblDate" runat="server" Enabled="false" ReadOnly="True" Style="width: 135px;"></asp:TextBox>
    <asp:Button ID="btnSearchPatient" runat="server" Text="" Style="display: none;" />
    <asp:HiddenField ID="hfmhcode" runat="server" />
    <asp:HiddenField runat="server" ID="hfMode" />
    <asp:TextBox ID="txtRegNo" runat="server" MaxLength="25" style="width:75%;"></asp:TextBox>
    <asp:TextBox ID="txtPatientNo" runat="server" MaxLength="10" class="AppSearchText Mandatory"
        Style="width: 133px;"></asp:TextBox>
    <asp:HiddenField ID="hdnMotherIpNo" runat="server" />
    <asp:TextBox ID="txtName" runat="server" style="width:75%;" ReadOnly="true"></asp:TextBox>
    <asp:HiddenField ID="hdnPt_Code" runat="server" />
    <asp:HiddenField ID="hdnRl_code" runat="server" />
    <asp:HiddenField ID="hdnRgCode" runat="server" />
    <asp:HiddenField ID="hdnPtc_type" runat="server" />
    <asp:HiddenField ID='hdnPtcMobile' runat="server"></asp:HiddenField>
    <asp:HiddenField ID="hidSlno" runat="server" />
    <asp:HiddenField ID="hdnRegNewStatus" runat="server" />
    <asp:HiddenField ID="hdstillBirth" runat="server" />
    <asp:HiddenField ID="hdnAdmitDate" runat="server" />
    <asp:TextBox ID="txtAddress1" runat="server" Width="90%" ReadOnly="true"></asp:TextBox>
    <asp:TextBox ID="txtAddress2" runat="server" Width="90%" ReadOnly="true"></asp:TextBox>
    <asp:TextBox ID="txtAddress3" runat="server" Width="90%" ReadOnly="true"></asp:TextBox>
    <asp:TextBox ID="txtAddress4" runat="server" Width="90%" ReadOnly="true"></asp:TextBox>
    <asp:TextBox ID="txtdoctor" runat="server" Width="75%" ReadOnly="true"></asp:TextBox>
    <asp:TextBox ID="txtAge" runat="server" Style="width: 90%;" ReadOnly="true"></asp:TextBox>
    <asp:TextBox ID="txtBed" runat="server" ReadOnly="true" Style="width: 60%;"></asp:TextBox>
    <asp:HiddenField ID="hdnBdCode" runat="server" />
    <asp:TextBox ID="txtId" runat="server" Style="width: 90%;"></asp:TextBox>
    <asp:HiddenField ID="hdnIdCode" runat="server" />
    <asp:TextBox ID="txtIdNumber" runat="server" MaxLength="50" Style="width: 60%;"></asp:TextBox>
    <asp:TextBox ID="txtHusband" runat="server" MaxLength="40" class="AppSearchText Mandatory"
        Width="89%"></asp:TextBox>
    <asp:TextBox ID="txtpregduration" runat="server" onkeypress='return NumbersOnly(event);'
        Style="width: 60%;" MaxLength="2"></asp:TextBox>
    <asp:TextBox ID="txtInformed" runat="server" Width="90%"></asp:TextBox>
    <input type="text" id="txtauthorityinformed" runat="server" ReadOnly="true" Style="width: 60%;" />
    <asp:TextBox ID="txtConfinement" runat="server" class="AppSearchText Mandatory" MaxLength="2"
        Style="width: 89%;" onkeypress='return NumbersOnly(event);'></asp:TextBox>
    <asp:TextBox ID="txtLiveBirth" runat="server" MaxLength="2" class="AppSearchText Mandatory"
        Style="width: 59%;" onkeypress='return NumbersOnly(event);'></asp:TextBox>
    <asp:Button ID="btnStillBirth" runat="server" class="NewButton" Text="Still Birth Details"
        ToolTip="Click to view still birth details" Style="margin-left: 10px; margin-top: 1px;width:79%;" />
    </form>
</body>
</html>
