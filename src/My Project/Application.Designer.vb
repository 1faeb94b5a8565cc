Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Voice_Navigator_Audio_Converter_and_Config_File_Generator.frmConverter
        End Sub

    End Class

End Namespace
