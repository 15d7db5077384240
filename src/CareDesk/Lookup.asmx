<%@ WebService Language="VB" Class="CareDesk_Lookup, App" %>
