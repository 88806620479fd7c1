<%@ Application Language="vb" Inherits="knowYourSpacialty.Global_asax" %>
