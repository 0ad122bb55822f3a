' Tests of the rules the jobs rest on: how loaders meet bad lines, a missing port choice and a
' device that does not answer.

Public Module ReglesTests
    Public Sub LignesInvalides()
        Dim f = Fenetre()
        Fichier("zone.txt", "2.35,48.85,1.2", "x,48.86,1.3")
        Egal("echec.", Cliquer(f.ouvrir_combine)(0), "fichier combiné")
        Fichier("coordonnees.txt", "2.35;48.85")
        Egal("echec.", Cliquer(f.choix_fichier)(0), "coordonnées sans virgule")
        Fichier("moyennes.txt", "12.5;49.8")
        Egal("echec.", Cliquer(f.Button5)(0), "moyenne sans barre")
        Fichier("trace.csv", "1;500;45.1")
        Egal("echec.", Cliquer(f.fichiercst)(0), "trace à trois champs")
    End Sub

    Public Sub TraceReduite()
        Dim f = Fenetre()
        Fichier("trace.csv", Enumerable.Range(0, 600).Select(Function(k) k & ";" & (k + 300) & ";45.1;2.1").ToArray())
        Egal("", String.Join("|", Cliquer(f.fichiercst)), "messages")
        Egal("200", f.pts_tot.Text, "un point sur trois")
        Egal("0,3|0,303", String.Join("|", f.distancelist.Items.Cast(Of Object).Take(2)), "distances")
    End Sub

    Public Sub PortNonChoisi()
        Dim f = Fenetre()
        f.envoi_firmware.Visible = True
        Verifier(Cliquer(f.envoi_firmware)(0).StartsWith("Veuillez choisir un port."), "message")
        Verifier(Not f.SerialPort1.IsOpen, "port ouvert")
        ' A chosen port that is missing fails to connect, without an unhandled error.
        Dim absent = IO.Path.Combine(Dossier, "absent")
        f.com.Items.Add(absent)
        f.com.SelectedItem = absent
        Egal("echec. choisissez le port adapté à l'adaptateur usb et connectez le REGULMASTER II au PC", String.Join("|", Cliquer(f.connect)), "connexion")
    End Sub

    Public Sub AppareilMuet()
        Using appareil As New Appareil(avecStub:=False)
            Dim f = Fenetre()
            Verifier(Not appareil.Connecter(f), "connecté sans appareil")
            Verifier(Not f.SerialPort1.IsOpen, "port ouvert")
            ' A firmware transfer stops at the first byte the device does not ask for.
            Fichier("firmware.hex", "000102030405")
            f.open_firmware.Visible = True
            f.envoi_firmware.Visible = True
            Cliquer(f.open_firmware)
            Dim messages = Cliquer(f.envoi_firmware)
            Verifier(messages(0).StartsWith("echec1.") And Not messages.Contains("transmission ok"), String.Join("|", messages))
            Verifier(Not f.SerialPort1.IsOpen, "port ouvert après le firmware")
        End Using
    End Sub
End Module
