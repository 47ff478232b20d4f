<%@ Application Inherits="ValraTia.Global" %>
