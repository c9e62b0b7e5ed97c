<%@ Page Language="C#" AutoEventWireup="false" Inherits="HtmlShop._System_Config" %>
