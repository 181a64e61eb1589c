<%@ Application Inherits="WebMsgBoxBetaTest.Global" %>
