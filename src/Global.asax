<%@ Application Codebehind="Global.asax.vb" Inherits="validarvb2.Global_asax" Language="VB" %>
