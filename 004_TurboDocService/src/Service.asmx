<%@ WebService Language="C#" Class="TurboDocService.Service" %>
