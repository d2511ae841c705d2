<%@ Page Language="VB" %>
<!DOCTYPE html>
<html xmlns="http://www.w3.org/1999/xhtml">
<head><title>Security Administrators Only</title></head>
<body>
    <p>You are not a Security Administrator with access to this page. Please contact your Security Administrator.</p>
</body>
</html>
