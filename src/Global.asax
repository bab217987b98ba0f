<%@ Application Codebehind="Global.asax.vb" Inherits="WeightLossProject.Global_asax" Language="vb" %>
