<%@ WebService Class="RMService" %>
