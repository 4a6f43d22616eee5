'Tâche 1 : le programme démarre sur sa fenêtre principale.
Public Class DemarrageTests

    <Fact>
    Public Sub LeProgrammeDemarreEtResteOuvert()
        ' Each run uses its own temporary folder, holding an empty conf/profil.ini, as working
        ' directory so the program starts from an empty profile.
        Dim dossier As String = Path.Combine(Path.GetTempPath(), "dormero-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dossier & "/conf")
        File.WriteAllText(dossier & "/conf/profil.ini", "")
        Dim info As New Diagnostics.ProcessStartInfo("mono", """" & GetType(accueil).Assembly.Location & """") With {.WorkingDirectory = dossier, .UseShellExecute = False, .RedirectStandardError = True}
        Using programme As Diagnostics.Process = Diagnostics.Process.Start(info)
            ' The test passes if the program is still running after eight seconds; an earlier exit
            ' fails it, with its standard error as the message.
            Dim arret As Boolean = programme.WaitForExit(8000)
            If Not arret Then programme.Kill()
            Assert.False(arret, programme.StandardError.ReadToEnd())
        End Using
    End Sub
End Class
