<asp:UpdatePanel ID="UpdatePanel1" runat="server" style="width: 100%; height: 100%; box-sizing: border-box;" UpdateMode="Conditional">
    <ContentTemplate>
    <div id="SummaryDiv" style="margin-top: 36px; width: 100%; height: 535px; box-sizing: border-box; border: 1px solid lightgray; padding: 3px;">
            <div id="dvMain" runat="server" style="width: 100%; height: 100%; box-sizing: border-box;">
              <div class="col-md-12 form-group" style="margin-left: -15px;">
                <table class="row wrapper">
                    <tr>
                        <td>Date
                        </td>
                        <td>
                            <asp:TextBox ID="lblDate" runat="server" TabIndex="-1" ReadOnly="true" Width="100%"
                                CssClass="form-control textboxstyle" Style="background: #efefef;"></asp:TextBox>
                            <asp:HiddenField ID="hfmhcode" runat="server" />
                            <asp:HiddenField ID="hfMode" runat="server" />
                        </td>
                        <td>Register No
                        </td>
                        <td>
                            <asp:TextBox ID="txtRegNo" runat="server" TabIndex="0" Width="100%" CssClass="form-control textboxstyle"></asp:TextBox>
                        </td>
                        <td>Patient No
                        </td>
                        <td>
                            <asp:TextBox ID="txtPatientNo" runat="server" TabIndex="-1" MaxLength="9" ReadOnly="true"
                                Width="100%" CssClass="form-control textboxstyle" Style="background: #efefef;"></asp:TextBox>
                            <asp:HiddenField ID="hdnMotherIpNo" runat="server" />
                        </td>
                        <td>Name
                        </td>
                        <td>
                            <asp:TextBox ID="txtName" runat="server" TabIndex="0" MaxLength="70" Width="100%"
                                CssClass="form-control textboxstyle"></asp:TextBox>
                            <asp:HiddenField ID="hdnPt_Code" runat="server" />
                            <asp:HiddenField ID="hdnRl_code" runat="server" />
                            <asp:HiddenField ID="hdnRgCode" runat="server" />
                            <asp:HiddenField ID="hdnPtc_type" runat="server" />
                            <asp:HiddenField ID="hdnPtcMobile" runat="server" />
                            <asp:HiddenField ID="hidSlno" runat="server" />
                            <asp:HiddenField ID="hdnRegNewStatus" runat="server" />
                            <asp:HiddenField ID="hdstillBirth" runat="server" />
                            <asp:HiddenField ID="hdnAdmitDate" runat="server" />                         
                        </td>
                        <td>Address 1
                        </td>
                        <td>
                            <asp:TextBox ID="txtAddress1" runat="server" TabIndex="-1" ReadOnly="true" MaxLength="70"
                                Width="100%" CssClass="form-control textboxstyle" Style="background: #efefef;"></asp:TextBox>
                        </td>
                        <td>Address 2
                        </td>
                        <td>
                            <asp:TextBox ID="txtAddress2" runat="server" TabIndex="-1" ReadOnly="true" MaxLength="70"
                                Width="100%" CssClass="form-control textboxstyle" Style="background: #efefef;"></asp:TextBox>
                        </td>
                        <td>Address 3
                        </td>
                        <td>
                            <asp:TextBox ID="txtAddress3" runat="server" TabIndex="-1" ReadOnly="true" MaxLength="70"
                                Width="100%" CssClass="form-control textboxstyle" Style="background: #efefef;"></asp:TextBox>
                        </td>
                        <td>Address 4
                        </td>
                        <td>
                            <asp:TextBox ID="txtAddress4" runat="server" TabIndex="-1" ReadOnly="true" MaxLength="10"
                                Width="100%" CssClass="form-control textboxstyle" Style="background: #efefef;"></asp:TextBox>
                        </td>
                        <td>Doctor
                        </td>
                        <td>
                            <asp:TextBox ID="txtdoctor" runat="server" TabIndex="0" MaxLength="10" Width="100%"
                                CssClass="form-control textboxstyle"></asp:TextBox>
                        </td>
                        <td>Age
                        </td>
                        <td>
                            <asp:TextBox ID="txtAge" runat="server" TabIndex="0" MaxLength="6" Width="100%" CssClass="form-control textboxstyle"></asp:TextBox>
                        </td>
                        <td>Bed
                        </td>
                        <td>
                            <asp:TextBox ID="txtBed" ReadOnly="true" runat="server" TabIndex="-1" Width="100%"
                                CssClass="form-control textboxstyle" Style="background: #efefef;"></asp:TextBox>
                            <asp:HiddenField ID="hdnBdCode" runat="server" />
                        </td>
                        <td>ID
                        </td>
                        <td>
                            <asp:TextBox ID="txtId" runat="server" TabIndex="0" MaxLength="15" Width="100%" CssClass="form-control textboxstyle"></asp:TextBox>
                            <asp:HiddenField ID="hdnIdCode" runat="server" />
                        </td>
                        <td>Id Number
                        </td>
                        <td>
                            <asp:TextBox ID="txtIdNumber" runat="server" TabIndex="0" MaxLength="16" Width="100%"
                                CssClass="form-control textboxstyle"></asp:TextBox>
                        </td>
                        <td>Husband
                        </td>
                        <td>
                            <asp:TextBox ID="txtHusband" runat="server" TabIndex="0" MaxLength="20" Width="100%"
                                CssClass="form-control textboxstyle"></asp:TextBox>
                        </td>
                        <td>Pregnancy Duration
                        </td>
                        <td>
                            <asp:TextBox ID="txtpregduration" runat="server" TabIndex="-1" Width="100%" ReadOnly="true"
                                CssClass="form-control textboxstyle" Style="background: #efefef;"></asp:TextBox>
                        </td>
                        <td>Informed
                        </td>
                        <td>
                            <asp:TextBox ID="txtInformed" runat="server" TabIndex="0" Placeholder="in Years and Months"
                                MaxLength="6" Width="100%" CssClass="form-control textboxstyle"></asp:TextBox>
                        </td>
                        <td>Authority Informed
                        </td>
                        <td>
                            <input type="text" id="txtauthorityinformed" runat="server" tabindex="0" class="form-control textboxstyle"
                                style="width: 100%;" maxlength="10" />
                        </td>
                        <td>Confinement
                        </td>
                        <td>
                            <asp:TextBox ID="txtConfinement" runat="server" TabIndex="0" MaxLength="1" Text="1" Width="100%"
                                CssClass="form-control textboxstyle"></asp:TextBox>
                        </td>
                        <td>Live Birth
                        </td>
                        <td>
                            <asp:TextBox ID="txtLiveBirth" runat="server" TabIndex="0" MaxLength="1" Width="100%"
                                CssClass="form-control textboxstyle"></asp:TextBox>
                        </td>
                        <td>
                            <asp:Button ID="btnStillBirth" UseSubmitBehavior="false" CssClass="NewButton" Style="width: 125px;"
                                runat="server" Text="Still Birth [Alt+B]" AccessKey="B" ToolTip="Still Birth Entry" />
                            <asp:Button ID="btnSearchPatient" UseSubmitBehavior="false" CssClass="NewButton"
                                Style="width: 125px;" runat="server" Text="Search Patient[Alt+S]" AccessKey="S"
                                ToolTip="Patient Search" />
                            <asp:Button ID="btnLoadNewPatientdetails" UseSubmitBehavior="false" CssClass="NewButton"
                                Style="display: none;" runat="server" Text="LoadNewPatientdetails" AccessKey="S"
                                ToolTip="Load New Patient Details" />
                            <asp:Button ID="btnDisableRptrControls" UseSubmitBehavior="false" CssClass="NewButton"
                                Style="display: none;" runat="server" Text="Disable Rptr Controls" />
                            <asp:Button ID="btnCheckPtno" runat="server" UseSubmitBehavior="false" Style="display: none" />
                        </td>
                        <td></td>
                        <td>
                            <asp:TextBox ID="txtRptdDate" runat="server" TabIndex="-1" Width="100%" ReadOnly="true"
                                CssClass="form-control textboxstyle" Style="background: #efefef;"></asp:TextBox>                           
                        </td>
                    </tr>
                </table>
              </div>
            <input id="hidMANRegisterNo" type="hidden" runat="server" value="YES" />
            <input id="hidMANAuthorityInformDate" type="hidden" runat="server" value="YES" />
            <input id="hidMANPregnancyDur" type="hidden" runat="server" value="YES" />
            <input id="hidMANPara" type="hidden" runat="server" value="YES" />
            <input id="hidMANGravida" type="hidden" runat="server" value="YES" />
            <input id="hidManApgar" type="hidden" runat="server" value="YES" />
            <input id="hidManDelivery" type="hidden" runat="server" value="YES" />          

            <div style="width: 100%; height: 100%; box-sizing: border-box; border: 1px ridge lightgrey; display: none;">
                <div class="col-lg-3 form-group" id="Div6" style="margin-top: 13px;">
                </div>
                <div class="col-lg-4 form-group" id="Div7">
                </div>
                <div class="col-lg-4 form-group" id="Div8">
                </div>
                <input type="hidden" id="hdRptDoctorEdit" runat="server" value="YES" />
                    <asp:Repeater ID="rptDOctor" runat="server">
                                <HeaderTemplate>
                                    <div class="col-lg-12" style="text-align: left">
                                        <table style="border: ridge thin; width: 50%; margin-left: 25%; height: 88%; border-collapse: collapse">
                                            <tbody>
                                                <tr class="col-md-4" style="text-align: left; color: #2f89fc; font-family: Trebuchet MS; font-size: 13px">
                                                    <th style="border: ridge thin; padding: 5px">Speciality
                                                    </th>
                                                    <th style="border: ridge thin; padding: 5px">Doctor
                                                    </th>

                                                </tr>

                                </HeaderTemplate>
                                <ItemTemplate>
                                    <tr class="col-md-4" style="text-align: left; color: #2f89fc; font-family: Trebuchet MS; font-size: 13px">

                                        <td style="border: ridge thin; padding: 5px">
                                            <asp:Label ID="lblsplty_name" runat="server" Enabled="false" CssClass="textbox" Width="220px"
                                                Text=' <%# DataBinder.Eval(Container.DataItem,"splty_name")%>'></asp:Label>
                                        </td>
                                        <td style="border: ridge thin; padding: 5px">
                                            <asp:Label ID="lbldoctor" runat="server" Enabled="false" CssClass="textbox" Width="220px"
                                                Text=' <%# DataBinder.Eval(Container.DataItem,"doctor")%>'></asp:Label>
                                        </td>
                                    </tr>

                                </ItemTemplate>
                                <FooterTemplate>
                                    </tbody> </table>
                                </FooterTemplate>


                            </asp:Repeater>
            </div>


            <input type="hidden" id="hdnrptChildMode" runat="server" value="Edit" />
                                <asp:Repeater ID="rptChildDetails" runat="server">
                                    <HeaderTemplate>
                                        <div class="col-lg-12" style="text-align: left">
                                            <table style="border: ridge thin; width: 100%; height: 88%; border-collapse: collapse">
                                                <tbody>
                                                    <tr class="col-md-4" style="text-align: left; color: #2f89fc; font-family: Trebuchet MS; font-size: 13px">
                                                        <th style="border: ridge thin; padding: 5px">Date
                                                        </th>
                                                        <th style="border: ridge thin; padding: 5px">Sex
                                                        </th>
                                                        <th style="border: ridge thin; padding: 5px">Birth
                                                        </th>
                                                        <th style="border: ridge thin; padding: 5px">Baby NId
                                                        </th>
                                                        <th style="border: ridge thin; padding: 5px">Child Ward
                                                        </th>
                                                        <th style="border: ridge thin; padding: 5px">Child Bed
                                                        </th>
                                                        <th style="border: ridge thin; padding: 5px">Registration No
                                                        </th>
                                                    </tr>

                                    </HeaderTemplate>
                                    <ItemTemplate>
                                        <tr class="col-md-4" style="text-align: left; color: #2f89fc; font-family: Trebuchet MS; font-size: 13px">
                                            <td style="border: ridge thin; padding: 5px">
                                                <asp:TextBox ID="txtBorndate" Text=' <%#(DataBinder.Eval(Container.DataItem,"bn_date","{0:dd-MMM-yyyy}"))%>'
                                                    runat="server" ReadOnly="true" Width="140px" CssClass="textbox" TabIndex="-1" Style="background-color: #efefef;">14-Jul-2023</asp:TextBox>
                                            </td>
                                            <td style="border: ridge thin; padding: 5px">
                                                <asp:TextBox ID="txtSex" MODE="EDIT" runat="server" ReadOnly="true" Enabled='<%# If(DataBinder.Eval(Container.DataItem, "m_mode") = "Edit", True, False)%>'
                                                    Width="60px" CssClass="textbox" Tabindex="-1" Text='<%#DataBinder.Eval(Container.DataItem,"bn_sex")%>' Style="background-color: #efefef;">
                                                </asp:TextBox>
                                            </td>
                                            <td style="border: ridge thin; padding: 5px">

                                                <asp:TextBox ID="txtBirth" Style="background-color: #efefef;" MODE="EDIT" runat="server" ReadOnly="true" Enabled='<%# If(DataBinder.Eval(Container.DataItem, "m_mode") = "Edit", True, False)%>'
                                                    Width="70px" CssClass="textbox" Tabindex="-1" Text='<%#DataBinder.Eval(Container.DataItem,"bn_method")%>'>
                                                </asp:TextBox>
                                            </td>
                                            <td style="border: ridge thin; padding: 5px">
                                                <asp:TextBox Style="background-color: #efefef;" ID="txtBabyNId" runat="server" ReadOnly="true" Enabled='<%# If(DataBinder.Eval(Container.DataItem, "m_mode") = "Edit", True, False)%>'
                                                    Width="90px" CssClass="textbox" Tabindex="-1" Text='<%#DataBinder.Eval(Container.DataItem,"bn_nid")%>'>      
                                                </asp:TextBox>
                                            </td>

                                            <td style="border: ridge thin; padding: 5px">
                                                <asp:TextBox Style="background-color: #efefef;" ID="txtcBay_WardCode" runat="server" ReadOnly="true" Enabled='<%# If(DataBinder.Eval(Container.DataItem, "m_mode") = "Edit", True, False)%>'
                                                    Width="70px" CssClass="textbox" Tabindex="-1" Text='<%#DataBinder.Eval(Container.DataItem,"rm_name")%>'>      
                                                </asp:TextBox>
                                                <asp:HiddenField ID="hdncBay_WardCode" runat="server" Value='<%#DataBinder.Eval(Container.DataItem,"bn_babyward")%>' />
                                            </td>
                                            <td style="border: ridge thin; padding: 5px">
                                                <asp:TextBox Style="background-color: #efefef" ID="txtdBabyBedCode" runat="server" ReadOnly="true" Enabled='<%# If(DataBinder.Eval(Container.DataItem, "m_mode") = "Edit", True, False)%>'
                                                    Width="70px" CssClass="textbox" Tabindex="-1" Text='<%#DataBinder.Eval(Container.DataItem,"bdm_name")%>'>      
                                                </asp:TextBox>
                                                <asp:HiddenField ID="hdndBabyBedCode" runat="server" Value='<%#DataBinder.Eval(Container.DataItem,"bn_babybed")%>' />
                                            </td>
                                            <td style="border: ridge thin; padding: 5px">
                                                <asp:TextBox Style="background-color: #efefef" ID="txtbn_AdmitNo" runat="server" ReadOnly="true" Enabled='<%# If(DataBinder.Eval(Container.DataItem, "m_mode") = "Edit", True, False)%>'
                                                    Width="120px" CssClass="textbox" Tabindex="-1" Text='<%#DataBinder.Eval(Container.DataItem,"bn_childadmno")%>'>      
                                                </asp:TextBox>
                                            </td>
                                        </tr>

                                    </ItemTemplate>
                                    <FooterTemplate>
                                        </tbody> </table>
                                    </FooterTemplate>
                                </asp:Repeater>
            <input type="hidden" id="hdRptStillBirthEdit" runat="server" value="yes" />
                                <asp:Repeater ID="rptStillBirth" runat="server">
                                    <HeaderTemplate>
                                        <div class="col-lg-12 form-group" style="text-align: left">
                                            <table style="border: ridge thin; width: 100px; height: 88%; border-collapse: collapse">
                                                <tbody>
                                                    <tr class="col-md-4" style="text-align: left; color: #2f89fc; font-family: Trebuchet MS; font-size: 13px">
                                                        <th style="border: ridge thin; padding: 5px">Date
                                                        </th>
                                                        <th style="border: ridge thin; padding: 5px">Sex
                                                        </th>
                                                    </tr>

                                    </HeaderTemplate>
                                    <ItemTemplate>
                                        <tr class="col-md-4" style="text-align: left; color: #2f89fc; font-family: Trebuchet MS; font-size: 13px">
                                            <td style="border: ridge thin; padding: 5px">
                                             <asp:TextBox ID="txtBorndate" Text=' <%#(DataBinder.Eval(Container.DataItem,"bn_date","{0:dd-MMM-yyyy}"))%>'
                                                    runat="server" ReadOnly="true" Width="140px" CssClass="textbox" TabIndex="-1" Style="background-color: #efefef;">14-Jul-2023</asp:TextBox>
                                            </td>
                                            <td style="border: ridge thin; padding: 5px">
                                                <asp:TextBox ID="txtSex" MODE="EDIT" runat="server" ReadOnly="true" Enabled='<%# If(DataBinder.Eval(Container.DataItem, "m_mode") = "Edit", True, False)%>'
                                                    Width="60px" CssClass="textbox" Tabindex="-1" Text='<%#DataBinder.Eval(Container.DataItem,"bn_sex")%>' Style="background-color: #efefef;">
                                                </asp:TextBox>
                                            </td>
                                            
                                        </tr>

                                    </ItemTemplate>
                                    <FooterTemplate>
                                        </tbody> </table>
                                    </FooterTemplate>
                                </asp:Repeater>

                        <div class="col-lg-12 form-group">
                            <div id="dvAdmission" style="width: 100%; height: 100%; box-sizing: border-box;">
                                <table class="row wrapper">
                                    <tr>
                                        <td>Admission Date
                                        </td>
                                        <td>
                                            <asp:Label ID="txtAdmissionDate" runat="server" TabIndex="-1" ReadOnly="true" Width="100%"
                                                CssClass="form-control textboxstyle" Style="background: #efefef;"></asp:Label>
                                        </td>

                                        <td>Doctor
                                        </td>
                                        <td>
                                            <asp:TextBox ID="txtAdmDoctor" runat="server" TabIndex="-1" ReadOnly="true" Width="100%"
                                                CssClass="form-control textboxstyle" Style="background: #efefef;"></asp:TextBox>
                                            <asp:HiddenField ID="hdnAdmdocode" runat="server" />
                                        </td>
                                        <td>Room Type
                                        </td>
                                        <td>
                                            <asp:TextBox ID="txtAdmRoomType" runat="server" TabIndex="-1" ReadOnly="true" Width="100%"
                                                CssClass="form-control textboxstyle" Style="background: #efefef;"></asp:TextBox>
                                            <asp:HiddenField ID="hdnAdmRoomType" runat="server" />
                                            <asp:HiddenField ID="hdnAdmRcCode" runat="server" />
                                        </td>
                                        <td>Bed
                                        </td>
                                        <td>
                                            <asp:TextBox ID="txtAdmBed" runat="server" Width="100%" TabIndex="-1" CssClass="form-control textboxstyle"
                                                Style="background: #efefef;"></asp:TextBox>
                                            <asp:HiddenField ID="hdnBedCode" runat="server" />
                                            All
                                        <asp:CheckBox ID="cbAll" runat="server" Text="" />
                                        </td>
                                        <td>AdmType
                                        </td>
                                        <td>
                                            <asp:TextBox ID="txtAdmType" runat="server" Width="100%" ReadOnly="true" TabIndex="-1"
                                                CssClass="form-control textboxstyle" Style="background: #efefef;"></asp:TextBox>
                                            <asp:HiddenField ID="hdnAdmtypeCode" runat="server" />
                                        </td>
                                        <td>AdmReason
                                        </td>
                                        <td>
                                            <asp:TextBox ID="txtAdmReason" runat="server" Width="100%" ReadOnly="true" TabIndex="-1"
                                                CssClass="form-control textboxstyle" Style="background: #efefef;"></asp:TextBox>
                                            <asp:HiddenField ID="hdnAdmreason" runat="server" />
                                        </td>
                                        <td>Diagnosis
                                        </td>
                                        <td>
                                            <asp:TextBox ID="txtDiagnosis" runat="server" TabIndex="-1" ReadOnly="true" Width="100%"
                                                CssClass="form-control textboxstyle" Style="background: #efefef;"></asp:TextBox>
                                        </td>
                                        <td>
                                            <asp:Button ID="btnAdmSave" runat="server" CssClass="NewButton" Style="width: 100px"
                                                Text="SAVE" TabIndex="0" />
                                            <input type="button" id="btnAdmissionSave" runat="server" class="NewButton" style="width: 100px"
                                                value="SAVE" tabindex="-1" />
                                            <asp:Button ID="btnAdmClose" runat="server" Style="width: 100px" CssClass="NewButton"
                                                Text="CLOSE" />
                                        </td>
                                    </tr>
                                </table>
                            </div>
                        </div>

            </div>
            :
                        <table class="table">
                        <tr>                                  
                                <td>
                                    <input type="hidden" id="hdnpage" runat="server" />
                                    <asp:Button ID="btnSave" UseSubmitBehavior="false" CssClass="NewButton" runat="server"
                                        Text="Save [Alt+S]" AccessKey="S" ToolTip="Save Birth Entry" Style="width: 125px; height: 33px; margin-top: 0px;"/>                                  
                                </td>
                                <td>
                                    <asp:Button ID="BtnDelete" UseSubmitBehavior="false" AccessKey="L" CssClass="NewButton"
                                        runat="server" Style="width: 125px;display: none" Text="Delete [Alt+L]" ToolTip="Delete Birth Entry" />

                                    <input type="button" id="BtnCancel" name="cancel" title="Delete Birth Entry"
                                        class="NewButton" accesskey="L" runat="server" value="Delete [Alt+L]" style="width: 125px; height: 33px; margin-top: 0px;" />
                                </td>
                                <td>
                                    <asp:Button ID="BtnClear" runat="server" UseSubmitBehavior="true" CssClass="NewButton"
                                        AccessKey="C" Text="Clear [Alt+C]" ToolTip="Clear Values" Style="width: 125px; height: 33px; margin-top: 0px;" />
                                </td>
                                <td>
 
                                    <asp:Button ID="btnSearch" UseSubmitBehavior="true" CssClass="NewButton" runat="server"
                                        Text="Search [Alt+R]" AccessKey="R" ToolTip="Search Birth Entry" Style="width: 125px; height: 33px; margin-top: 0px; " />
                                </td>
                                <td>
                                    <input type="submit" id="btnClose" title="Click to close" value="Close [Alt+O]"
                                        class="NewButton nd" style="width: 125px; height: 33px; margin-top: 0px;" accesskey="O" runat="server" />
                                </td>
                                <td>
                                    <asp:Button ID="btnAdvance" UseSubmitBehavior="true" CssClass="NewButton" Style="width: 125px; margin: 27px; margin-left: 20px;"
                                        runat="server" Text="Advance" ToolTip="Search Birth Entry" Enabled="false" Visible="false" />
                                      <input type="hidden" id="hdnoucode" runat="server" />

                                    <input type="button" id="btLoadNewPatientDetails" class="NewButton" runat="server" style="display: none" />


                                </td>
                           
                        </tr>
                    </table>
    </div>
    </ContentTemplate>
    <Triggers>
        <asp:AsyncPostBackTrigger ControlID="btnStillBirth" EventName="Click" />
        <asp:AsyncPostBackTrigger ControlID="btnAdmSave" EventName="Click" />
    </Triggers>
</asp:UpdatePanel>
    </div>
</asp:Content>
