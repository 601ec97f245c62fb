Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            ' movies.dbf lies beside the program.
            MicroFour.StrataFrame.Business.DbfDataLayer.DataFolder = Me.Info.DirectoryPath
            Me.MainForm = New Global.VFPStandAloneTable.Form1()
        End Sub

    End Class

End Namespace
