' Stand-in for the ADOX COM library. Functions.[object] creates CatalogClass by name and calls
' nothing on it.
Namespace ADOX
    Public Class CatalogClass
    End Class
End Namespace
