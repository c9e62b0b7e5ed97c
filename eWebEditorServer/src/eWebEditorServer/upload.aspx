<%@ Page Language="C#" AutoEventWireup="false" Inherits="eWebEditorServer.upload" %>
