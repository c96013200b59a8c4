<%@ WebService Class="RMFFService" %>
