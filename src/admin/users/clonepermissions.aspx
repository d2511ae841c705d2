<%@ Page Language="VB" AutoEventWireup="false" CodeBehind="~/admin/users/clonepermissions.aspx.vb" Inherits="admin_users_clonepermissions" ViewStateEncryptionMode="Always" %>

<!DOCTYPE html>

<html xmlns="http://www.w3.org/1999/xhtml">
<head runat="server" id="Head1">
<style type="text/css">
.loadingImage
{
    padding-top: 2px;
    padding-left: 10px;
}
.style1
    {
        height: 25px;
        width: 25px;
    }

.RadListBox span.rlbText em
{
    background-color: #E5E5E5;
    font-weight: bold;
    font-style: normal;
}
         
.rbClear
{
    background-image: url(/images/black-delete-16.png);
    background-position: center;
    background-repeat: no-repeat;
}
</style>
<link rel="stylesheet" href="~/App_Themes/stylesheet-8000.css" type="text/css" />
<script type="text/javascript" src="/App_JScript/jquery-1.9.1.min.js"></script>
<script type="text/javascript" src="/App_JScript/cs_library-8000.min.js"></script>
<title></title>
<asp:Literal runat="server" ID="litHead" />
<telerik:RadCodeBlock runat="server" ID="RadCodeBlock2">
   <script type="text/javascript">

       function confirmClone() {

           var sourceListBox = $find("<%=SourceUsers.ClientID %>");
           if (sourceListBox.get_selectedItem() == null) {
               alert('<% response.write(DisplayJSResource("P_SelectOneSourceUserMessage"))%>');
               return (false);
           }

           var destinationListBox = $find("<%=DestinationUsers.ClientID %>");
           if (destinationListBox.get_selectedItem() == null) {
               alert('<% response.write(DisplayJSResource("P_SelectOneDestinationUserMessage"))%>');
               return (false);
           }

           <%=MovePersonalPasswordLists.ClientID%>;


           return (confirm('<%response.write(DisplayJSResource("P_CloneUserPermissionsConfirm"))%>'));
       }

    </script>
</telerik:RadCodeBlock>
</head>
<body>
    <form id="form1" runat="server">
    <telerik:RadScriptManager ID="RadScriptManager1" runat="server" AsyncPostBackTimeout="3600" />
        <telerik:RadAjaxManager ID="RadAjaxManager1" runat="server" AsyncPostBackTimeout="3600" >
            <AjaxSettings>
                <telerik:AjaxSetting AjaxControlID="CloneButton">
                    <UpdatedControls>
                        <telerik:AjaxUpdatedControl ControlID="CloneButton" UpdatePanelRenderMode="Inline" />
                    </UpdatedControls>
                </telerik:AjaxSetting>

                <telerik:AjaxSetting AjaxControlID="tbSourceUsers">
                    <UpdatedControls>
                        <telerik:AjaxUpdatedControl ControlID="MainPanel" UpdatePanelRenderMode="Inline" />
                    </UpdatedControls>
                </telerik:AjaxSetting>

                <telerik:AjaxSetting AjaxControlID="rbtnClear">
                    <UpdatedControls>
                        <telerik:AjaxUpdatedControl ControlID="MainPanel" UpdatePanelRenderMode="Inline" />
                    </UpdatedControls>
                </telerik:AjaxSetting>

                <telerik:AjaxSetting AjaxControlID="tbDestinationUsers">
                    <UpdatedControls>
                        <telerik:AjaxUpdatedControl ControlID="MainPanel" UpdatePanelRenderMode="Inline" />
                    </UpdatedControls>
                </telerik:AjaxSetting>

                <telerik:AjaxSetting AjaxControlID="rbtnClear2">
                    <UpdatedControls>
                        <telerik:AjaxUpdatedControl ControlID="MainPanel" UpdatePanelRenderMode="Inline" />
                    </UpdatedControls>
                </telerik:AjaxSetting>
            </AjaxSettings>            
        </telerik:RadAjaxManager>
    <div id="outerPageContainer" class="outerPageContainer">
        <telerik:RadAjaxPanel ID="MainPanel" runat="server" Width="100%" Height="100%" CssClass="mainPanel">
        <div id="innerPageContainer" class="innerPageContainer" style="overflow: visible;">
<div id="paddingContainer" class="paddingContainer">
    <div class="title"><asp:Image ID="Image2" runat="server" ImageUrl="~/images/black-bulk-permissions-16.png" ImageAlign="baseline" />&nbsp;&nbsp;Clone User Permissions</div> 
    <div class="line" style="width: 240px;"></div>  

    To clone permissions for a user, you need to select the Source and Destination users below, then click on the 'Clone' button.
    <br /><br />
    <strong>Please Note 1:</strong> Please refer to the Security Administrators' manual for what processing occurs when you clone a user's permissions (<strong>Important</strong>)<br />
    <strong>Please Note 2:</strong> Active Directory Security Group Memberships will not be cloned with this process, as you need to manage these memberships within Active Directory.
    <br /><br />

    <table width="685px" border="0">
        <tr>
                <td>
                <telerik:RadTabStrip runat="server" ID="RadTabStrip1" Orientation="HorizontalTop" SelectedIndex="0" MultiPageID="RadMultiPage1" Skin="Metro" Width="690px" CausesValidation="false">
                    <Tabs>
                        <telerik:RadTab Text="Clone Permissions" />
                    </Tabs>
                </telerik:RadTabStrip>
		    
		    <telerik:RadMultiPage runat="server" ID="RadMultiPage1" SelectedIndex="0" CssClass="multiPage">

            <!-- Start of ClonePermissionsPage -->
		        <telerik:RadPageView runat="server" ID="ClonePermissionsPage">

	                   <div style="padding: 10px; padding-top: 25px;">
		            <table cellpadding="0" cellspacing="0" style="position: relative;">
                        <tr>
                        <td style="vertical-align: top;">
                            Site Location : 
                            <telerik:RadComboBox ID="Sites" runat="server" Skin="Metro" Width="420px" MaxHeight="300px" DropDownWidth="420px" NoWrap="true" AutoPostBack="true" CausesValidation="false" Filter="Contains" AllowCustomText="false" MarkFirstMatch="false" />
                            <br /><br />
                        </td>
                    </tr>
                    <tr><td>
                    Do you wish to move any Private Password Lists from the Source User to the Destination User:
                    <asp:RadioButtonList runat="server" ID="MovePersonalPasswordLists" RepeatDirection="Horizontal" AutoPostBack="false" style="padding-top: 5px;">
                        <asp:ListItem Value="True" Text='<span style="vertical-align: baseline; color: #CC0033;">Yes</span>' Selected="True" />
                        <asp:ListItem Value="False" Text='<span style="vertical-align: baseline; color: #CC0033;">No</span>' />
                    </asp:RadioButtonList>
                        <br />
                    </td>
                    </tr>
                    <tr><td>
                    <table>
                            <tr>
                                <td style="width: 320px; vertical-align: top;"><b>Source Users</b>
                                <telerik:RadAjaxPanel ID="RadAjaxPanel1" runat="server" Width="320px" style="padding-top: 3px;"> 
                                    <table style="position:relative;left:-3px;margin-bottom:2px;">
                                        <tr>
                                            <td>
                                                <telerik:RadTextBox ID="tbSourceUsers" runat="server" Width="270px" Height="22px" EmptyMessage="Filter ..." autocomplete="off"  AutoPostBack="true" />
                                            </td>
                                            <td>
                                                <telerik:RadButton ID="rbtnClear" runat="server" Width="24px" AutoPostBack="true">
                                                    <Icon PrimaryIconCssClass="rbClear"></Icon>
                                                </telerik:RadButton>
                                            </td>
                                        </tr>
                                    </table>
                                     <telerik:RadListBox ID="SourceUsers" runat="server" Height="320px" Width="300px" Skin="Metro" SelectionMode="Single" Sort="Ascending" AutoPostBack="false" />   
                                </telerik:RadAjaxPanel> 
                                </td>
                                <td style="width: 300px; vertical-align: top; padding-left: 5px;">
                                   <b>Destination Users</b>
                                <telerik:RadAjaxPanel ID="RadAjaxPanel5" runat="server" Width="300px" style="padding-top: 3px;"> 
                                     <table style="position:relative;left:-3px;margin-bottom:2px;">
                                        <tr>
                                            <td>
                                                <telerik:RadTextBox ID="tbDestinationUsers" runat="server" Width="270px" Height="22px" EmptyMessage="Filter ..." autocomplete="off" AutoPostBack="true" />
                                            </td>
                                            <td>
                                                <telerik:RadButton ID="rbtnClear2" runat="server" Width="24px" AutoPostBack="true">
                                                    <Icon PrimaryIconCssClass="rbClear"></Icon>
                                                </telerik:RadButton>
                                            </td>
                                        </tr>
                                    </table>
                                     <telerik:RadListBox ID="DestinationUsers" runat="server" Height="320px" Width="300px" Skin="Metro" SelectionMode="Single" Sort="Ascending" AutoPostBack="false" />   
                                </telerik:RadAjaxPanel> 
                                   
                                   </td>
                                <td style="vertical-align: top;">

                                </td>
                               <td style="width: 10px; vertical-align: top;"></td>
                                <td style="width: 280px; vertical-align: top;">
                                </td>
                            </tr>

                        </table>
                    </td>
                    </tr>
                   </table>
			        </div>  
            </telerik:RadPageView>
		    <!-- End of ClonePermissionsPage -->

             </telerik:RadMultiPage>
	        </td>
        </tr>
</table>
     <table style="width: 696px; margin-top: 5px;">
    <tr><td><div style="text-align: left"><asp:Label runat="server" ID="StatusLabel" Text="Status: " style="float: left;"></asp:Label> <asp:Image ID="loadingImage1" runat="server" ImageUrl="~/images/loading.gif" CssClass="loadingImage" style="display: none;" /></div></td>
    <td><div style="text-align: right">
    <asp:LinkButton runat="server" ID="CloneButton" CssClass="stLink2" CausesValidation="false" OnClientClick="return confirmClone();">Clone Permissions</asp:LinkButton>
    <asp:LinkButton runat="server" ID="BackButton" CssClass="stLink2" CausesValidation="false">Cancel</asp:LinkButton>
    </div>
        </td>
    </tr>
</table>
       </div>
            </div>
      </telerik:RadAjaxPanel>

    </div>
    </form>
</body>
</html>
