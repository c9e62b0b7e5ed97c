<%@ Page Language="C#" AutoEventWireup="false" Inherits="IxdaBex._System_Exit" %>
