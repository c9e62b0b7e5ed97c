<%@ Page Language="C#" AutoEventWireup="false" Inherits="HtmlShop._Install" %>
