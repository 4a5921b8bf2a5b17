<%@ Page Language="VB" %>
<!DOCTYPE html>
<html>
<head><title>Record Not Found</title></head>
<body><p>The record you asked for could not be found.</p></body>
</html>
