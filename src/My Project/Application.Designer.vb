Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.VariationGenerator.VariationGeneratorForm
        End Sub

    End Class

End Namespace
