<%@ Page AutoEventWireup="false" Inherits="ValraTia.TopBar" %>
<html>
<head><title>ValraTia</title></head>
<body style="background-color:#336699;color:white;margin:10px">
  <h2 style="margin:0">ValraTia - student records</h2>
</body>
</html>
