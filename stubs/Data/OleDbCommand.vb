' Stand-in for the OLE DB command that MoviesBO builds for the FoxPro data provider: Mono's
' System.Data has no working OLE DB and drops the command text. It only carries the statement
' to the stand-in data layer. Not the provider itself.

Namespace Global.System.Data.OleDb

    Public Class OleDbCommand
        Public Property CommandText As String
    End Class

End Namespace
