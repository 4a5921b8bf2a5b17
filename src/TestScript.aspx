<%@ Page Language="VB" AutoEventWireup="false" CodeBehind="TestScript.aspx.vb" Inherits="admin_powershellscripts_validation_testscript" ValidateRequest="false" %>
<%@ Register Assembly="Telerik.Web.UI" Namespace="Telerik.Web.UI" TagPrefix="telerik" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Test Password Validation Script</title>
    <telerik:RadCodeBlock ID="RadCodeBlock2" runat="server">
        <asp:Literal ID="litHead" runat="server" />
    </telerik:RadCodeBlock>
</head>
<body>
    <form id="form1" runat="server">
        <telerik:RadScriptManager ID="RadScriptManager1" runat="server" />
        <telerik:RadAjaxManager ID="RadAjaxManager1" runat="server" />
        <telerik:RadCodeBlock ID="RadCodeBlock1" runat="server">
            <script type="text/javascript">
                function copyScript() { document.getElementById('HiddenScript').value = document.getElementById('editor').innerText; }
                function showLoadingImage() { document.getElementById('Image2').style.display = ''; }
                function hideLoadingImage() { document.getElementById('Image2').style.display = 'none'; }
                function CloseWindow(message) { alert(message); window.close(); }
                window.onload = function () {
                    var script = document.getElementById('HiddenScript').value;
                    if (script) document.getElementById('editor').innerText = script;
                };
            </script>
        </telerik:RadCodeBlock>

        <h2><asp:Literal ID="Literal1" runat="server" Text="Test Password Validation Script" /></h2>
        <div class="field"><span>Script Name</span><asp:TextBox ID="ScriptName" runat="server" Width="400px" /></div>
        <div id="editor" runat="server" class="editor" contenteditable="true"></div>
        <textarea id="HiddenScript" runat="server" style="display: none"></textarea>

        <div class="field"><span>Hosts (one per line)</span><asp:TextBox ID="Hosts" runat="server" TextMode="MultiLine" Width="400px" /></div>
        <div id="InstanceNameDiv" runat="server" class="field"><span>Instance Name</span><asp:TextBox ID="InstanceName" runat="server" /></div>
        <div id="TitleDiv" runat="server" class="field"><span>Title</span><asp:TextBox ID="Title" runat="server" /></div>
        <div id="URLDiv" runat="server" class="field"><span>URL</span><asp:TextBox ID="URL" runat="server" /></div>
        <div id="PortDiv" runat="server" class="field"><span>Port</span><asp:TextBox ID="Port" runat="server" /></div>
        <div id="SQLPortDiv" runat="server" class="field"><span>SQL Port</span><asp:TextBox ID="SQLPort" runat="server" /></div>
        <div id="FQDNDiv" runat="server" class="field"><span>FQDN</span><asp:TextBox ID="FQDN" runat="server" /></div>
        <div id="UsernameDiv" runat="server" class="field"><span>UserName</span><asp:TextBox ID="Username" runat="server" /></div>
        <div id="GenericField1Div" runat="server" class="field"><asp:Label ID="GenericField1Label" runat="server" /><asp:TextBox ID="GenericField1" runat="server" /></div>
        <div id="GenericField2Div" runat="server" class="field"><span>Generic Field 2</span><asp:TextBox ID="GenericField2" runat="server" /></div>
        <div id="GenericField3Div" runat="server" class="field"><span>Generic Field 3</span><asp:TextBox ID="GenericField3" runat="server" /></div>
        <div id="GenericField4Div" runat="server" class="field"><span>Generic Field 4</span><asp:TextBox ID="GenericField4" runat="server" /></div>
        <div id="GenericField5Div" runat="server" class="field"><span>Generic Field 5</span><asp:TextBox ID="GenericField5" runat="server" /></div>
        <div id="GenericField6Div" runat="server" class="field"><span>Generic Field 6</span><asp:TextBox ID="GenericField6" runat="server" /></div>
        <div id="GenericField7Div" runat="server" class="field"><span>Generic Field 7</span><asp:TextBox ID="GenericField7" runat="server" /></div>
        <div id="GenericField8Div" runat="server" class="field"><span>Generic Field 8</span><asp:TextBox ID="GenericField8" runat="server" /></div>
        <div id="GenericField9Div" runat="server" class="field"><span>Generic Field 9</span><asp:TextBox ID="GenericField9" runat="server" /></div>
        <div id="GenericField10Div" runat="server" class="field"><span>Generic Field 10</span><asp:TextBox ID="GenericField10" runat="server" /></div>
        <div id="CurrentPasswordDiv" runat="server" class="field"><span>Current Password</span><asp:TextBox ID="CurrentPassword" runat="server" /></div>
        <div id="COMPlusNameDiv" runat="server" class="field"><span>COM+ Name</span><asp:TextBox ID="COMPlusName" runat="server" /></div>
        <div id="ApplicationPoolNameDiv" runat="server" class="field"><span>Application Pool Name</span><asp:TextBox ID="ApplicationPoolName" runat="server" /></div>
        <div id="ServiceNameDiv" runat="server" class="field"><span>Service Name</span><asp:TextBox ID="ServiceName" runat="server" /></div>
        <div id="TaskNameDiv" runat="server" class="field"><span>Task Name</span><asp:TextBox ID="TaskName" runat="server" /></div>
        <div id="OperatingSystemDiv" runat="server" class="field"><span>Operating System</span>
            <telerik:RadComboBox ID="OperatingSystems" runat="server">
                <asp:ListItem Value="Windows" Text="Windows" />
                <asp:ListItem Value="Linux" Text="Linux" />
                <asp:ListItem Value="macOS" Text="macOS" />
            </telerik:RadComboBox>
        </div>
        <div id="DependenciesDiv" runat="server" class="field"><span>Dependencies</span><asp:TextBox ID="Dependencies" runat="server" /></div>
        <div id="PrivilegedAccountUserNameDiv" runat="server" class="field"><span>Privileged Account UserName</span><asp:TextBox ID="PrivilegedAccountUserName" runat="server" /></div>
        <div id="PrivilegedAccountPasswordDiv" runat="server" class="field"><span>Privileged Account Password</span><asp:TextBox ID="PrivilegedAccountPassword" runat="server" /></div>
        <div id="KeyTypeDiv" runat="server" class="field"><span>Key Type</span>
            <asp:RadioButtonList ID="KeyType" runat="server" RepeatDirection="Horizontal" RepeatLayout="Flow">
                <asp:ListItem Value="Password" Text="Password" Selected="True" />
                <asp:ListItem Value="PrivateKey" Text="Private Key" />
            </asp:RadioButtonList>
        </div>
        <div id="PrivilegedAccountPassPhraseDiv" runat="server" class="field"><span>Privileged Account Pass Phrase</span><asp:TextBox ID="PassPhrase" runat="server" /></div>
        <div id="PrivilegedAccountPrivKeyDiv" runat="server" class="field"><span>Privileged Account Private Key</span><asp:TextBox ID="PrivateKey" runat="server" TextMode="MultiLine" /></div>

        <div id="OutputDiv" runat="server">
            <telerik:RadAjaxPanel ID="MainPanel" runat="server">
                <asp:Label ID="PermissionLabel" runat="server" CssClass="permission" Visible="false" />
                <p>
                    <asp:LinkButton ID="RunScriptButton" runat="server" CssClass="stLink2" Text="Run Script" OnClientClick="copyScript(); showLoadingImage();" />
                    <asp:LinkButton ID="ClearResultsButton" runat="server" CssClass="stLink2" Text="Clear Results" />
                    <asp:LinkButton ID="SaveButton" runat="server" CssClass="stLink2" Text="Save" OnClientClick="copyScript();" />
                    <asp:LinkButton ID="CancelButton" runat="server" CssClass="stLink2" Text="Cancel" OnClientClick="window.close(); return false;" />
                    <asp:Image ID="Image2" runat="server" AlternateText="Running script..." style="display: none" />
                </p>
            </telerik:RadAjaxPanel>
            <div id="ResultsDiv" runat="server">
                <asp:TextBox ID="Results" runat="server" TextMode="MultiLine" Rows="15" Width="100%" Text="Waiting for script to be run..." />
            </div>
        </div>
    </form>
</body>
</html>
