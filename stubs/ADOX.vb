' Stand-in for ADOX (Microsoft ADO Ext. for DDL and Security, a COM library): the catalog that
' creates an empty Access database. The Jet engine is not on this machine.

Namespace ADOX

    Public Class Catalog
        Public Sub Create(connectionString As String)
            Throw New NotSupportedException("Cannot create an Access database: there is no Jet engine (ADOX) on this machine.")
        End Sub
    End Class

End Namespace
