<%@ Page Language="VB" %>
<!DOCTYPE html>
<html>
<head><title>Not a Security Administrator</title></head>
<body><p>You are not a security administrator with the role that this page needs.</p></body>
</html>
