<%@ Page Language="VB" %>
<!DOCTYPE html>
<html xmlns="http://www.w3.org/1999/xhtml">
<head><title>User Accounts</title></head>
<body>
    <h1>User Accounts</h1>
    <p>The user accounts page of the larger application. <a href="clonepermissions.aspx">Clone User Permissions</a></p>
</body>
</html>
