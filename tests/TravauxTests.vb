' One test per job of the main window, run through form1 as a user would.
Imports System.IO

Public Module TravauxTests
    ''' <summary>
    ''' Each line is longitude, latitude, distance and an optional point type; the second line has
    ''' no type, which the window reads as AUTO.
    ''' </summary>
    ReadOnly Zone() As String = {"2.35,48.85,1.2,CP", "2.36,48.86,1.3"}

    Public Sub OuvrirFichierZone()
        Dim f = Fenetre()
        Fichier("zone.txt", Zone)
        Cliquer(f.ouvrir_combine)
        Egal("48,85|48,86", Elements(f.latitudelist1), "latitudes")
        Egal("2,35|2,36", Elements(f.longitudelist1), "longitudes")
        ' Minutes and seconds come from the fraction: 0,85 x 60 gives 51' 0, and 0,86 x 60 = 51,6
        ' gives 51' 36. Banc runs under fr-FR, so decimals show with commas.
        Egal("48' 51' 0,00'|48' 51' 36,00'", Elements(f.latitudelist2), "degrés minutes secondes")
        ' The degrees-minutes form keeps decimal minutes: 0,35 x 60 = 21,00 and 0,36 x 60 = 21,60.
        Egal("2' 21,00|2' 21,60", Elements(f.longitudelist3), "degrés minutes")
        Egal("1,2|1,3", Elements(f.distancelist), "distances")
        Egal("CP|AUTO", Elements(f.type_pt), "types")
        Egal("2", f.pts_tot.Text, "points")
    End Sub

    Public Sub EnregistrerFichierZone()
        Dim f = Fenetre()
        Fichier("zone.txt", "2.3,48.8,0.5,CH", "2.35,48.85,1.2,PK", "2.36,48.86,1.3")
        Cliquer(f.ouvrir_combine)
        f.latitudelist1.SelectedIndex = 0
        ' With row 0 selected, Button3 removes that point, which the saved file below must no
        ' longer contain.
        Cliquer(f.Button3)
        ' Writing no lines only queues the path, so the save dialog opened by enregistrer receives
        ' it.
        Dim chemin = Fichier("enregistre.txt")
        Cliquer(f.enregistrer)
        ' The second line had no type on input and is written back with AUTO.
        Egal("2.35,48.85,1.2,PK|2.36,48.86,1.3,AUTO", String.Join("|", File.ReadAllLines(chemin)), "fichier sans la ligne supprimée")
    End Sub

    Public Sub VerifierConnexion()
        Using appareil As New Appareil()
            Dim f = Fenetre()
            ' Connecter reports success through the visibility of the send button, so a false
            ' result means the handshake failed.
            Verifier(appareil.Connecter(f), "les boutons d'envoi restent cachés")
            Verifier(f.lire.Visible And f.envoi_dist.Visible And f.envoi_moy.Visible, "boutons d'envoi")
        End Using
    End Sub

    Public Sub EnvoyerZones()
        Using appareil As New Appareil()
            Dim f = Fenetre()
            Fichier("zone.txt", Zone)
            Egal("Transmission effectuée", appareil.Envoyer(f, f.ouvrir_combine, f.envoi), "messages")
            Verifier(Not f.envoi.Visible, "le bouton d'envoi reste visible")
        End Using
        ' A refused handshake or a wrong echo is told as a failure, and the send button stays.
        For Each cas In {({"nonok", "echec."}), ({"envdonnokXXXX", "echec à la distance 0"})}
            Using appareil As New Appareil(avecStub:=False)
                Dim f = Fenetre()
                Fichier("zone.txt", Zone)
                Cliquer(f.ouvrir_combine)
                appareil.Repondre(cas(0))
                f.SerialPort1.PortName = appareil.Port
                f.envoi.Visible = True
                Egal(cas(1), String.Join("|", Cliquer(f.envoi)), "messages après " & cas(0))
                Verifier(f.envoi.Visible, "bouton d'envoi caché après " & cas(0))
            End Using
        Next
    End Sub

    Public Sub RelireZones()
        Using appareil As New Appareil()
            Dim f = Fenetre()
            Fichier("zone.txt", Zone)
            Cliquer(f.ouvrir_combine)
            ' Selecting zone 2 before loading the second file makes it fill zone 2, so the device
            ' receives two separate zones.
            f.numeroZR.Value = 2
            Fichier("zone2.txt", "5.9,45.5,0.8,CH", "5.91,45.51,1.6,AUTO")
            appareil.Envoyer(f, f.ouvrir_combine, f.envoi)
            Dim g = appareil.Relire()
            Egal("48,85|48,86", Elements(g.latitudelist1), "latitudes")
            Egal("1,2|1,3", Elements(g.distancelist), "distances")
            Egal("CP|AUTO", Elements(g.type_pt), "types")
            ' Switching zone in the reread window must show what the device kept for zone 2, not a
            ' copy of zone 1.
            g.numeroZR.Value = 2
            Egal("45,5|45,51", Elements(g.latitudelist1), "latitudes de la zone 2")
            Egal("CH|AUTO", Elements(g.type_pt), "types de la zone 2")
        End Using
    End Sub

    Public Sub EnvoyerDistances()
        Using appareil As New Appareil()
            Dim f = Fenetre()
            Fichier("distances.txt", "1.5", "2.25")
            Egal("Transmission effectuée", appareil.Envoyer(f, f.fichier_dist_seul, f.envoi_dist), "messages")
            Dim g = appareil.Relire()
            Egal("1,5|2,25", Elements(g.distancelist), "distances relues")
            ' Distances sent alone leave the device without coordinates; it fills in its
            ' invalid-coordinate value, which the window lists as INVALIDE.
            Egal("INVALIDE|INVALIDE", Elements(g.latitudelist1), "sans coordonnées")
        End Using
    End Sub

    Public Sub EnvoyerMoyennes()
        Using appareil As New Appareil()
            Dim f = Fenetre()
            Fichier("zone.txt", Zone)
            Cliquer(f.ouvrir_combine)
            ' Each line holds a distance and an average separated by a slash; three entries are
            ' paired with a zone of only two points.
            Fichier("moyennes.txt", "12.5/49.8", "20/50", "30/60")
            Egal("Transmission effectuée", appareil.Envoyer(f, f.Button5, f.envoi_moy), "messages")
            Egal("12,5|20|30", Elements(f.liste_dist), "distances")
            ' The averages keep their own count beside the zone's points.
            f.numeroZR.Value = 2
            f.numeroZR.Value = 1
            Egal("48,85|48,86", Elements(f.latitudelist1), "points de la zone")
            Egal("49,8|50|60", Elements(f.liste_moy), "moyennes de la zone")
        End Using
    End Sub

    Public Sub MettreAJourFirmware()
        Dim octets = Enumerable.Range(0, 2002).Select(Function(k) CByte((k * 7) Mod 256)).ToArray()
        Dim hex = BitConverter.ToString(octets).Replace("-", "")
        Using appareil As New Appareil(bootloader:=True)
            Dim f = Fenetre()
            Fichier("firmware.hex", hex)
            f.open_firmware.Visible = True
            f.envoi_firmware.Visible = True
            Cliquer(f.open_firmware)
            ' The port is chosen without clicking connect, because the firmware button opens its
            ' own connection and reports "connexion ok" itself.
            f.com.Items.Add(appareil.Port)
            f.com.SelectedItem = appareil.Port
            Egal("connexion ok|transmission ok", String.Join("|", Cliquer(f.envoi_firmware)), "messages")
            Egal("firmware " & hex, appareil.Firmware(), "image reçue")
        End Using
    End Sub

    Public Sub AfficherCarte()
        Dim f = Fenetre()
        Fichier("zone.txt", Zone)
        Cliquer(f.ouvrir_combine)
        Cliquer(f.Button7)
        Verifier(f.SplitContainer1.Visible, "carte cachée")
        ' Overlay 0 holds the route and overlay 1 the markers; two points make one route and two
        ' markers, and the map is centred on the latitude of the first point.
        Egal(1, f.carte2.Overlays(0).Routes.Count, "segments")
        Egal(2, f.carte2.Overlays(1).Markers.Count, "marqueurs")
        Egal(48.85, f.carte2.Position.Lat, "centre")
    End Sub

    Public Sub ListesAlignees()
        Dim f = Fenetre()
        Fichier("zone.txt", Zone)
        Cliquer(f.ouvrir_combine)
        Dim listes = {f.latitudelist1, f.longitudelist1, f.latitudelist2, f.longitudelist2, f.latitudelist3, f.longitudelist3, f.distancelist, f.num_point}
        For Each liste In listes
            ' Picking whichever row differs from the current selection ensures every assignment
            ' changes the selection, so each list is tested for spreading it to the others.
            Dim ligne = If(liste.SelectedIndex = 1, 0, 1)
            liste.SelectedIndex = ligne
            For Each autre In listes
                Egal(ligne, autre.SelectedIndex, liste.Name & " -> " & autre.Name)
            Next
            ' Label13 shows the selected row counted from 1.
            Egal(ligne + 1, f.Label13.Text, "Label13")
        Next
    End Sub

    Public Sub SaisirPoints()
        Dim f = Fenetre()
        ' Button7 shows the map first, so that each entered point also adds a marker.
        Cliquer(f.Button7)
        f.latitudedec.Text = "45,5"
        f.longitudedec.Text = "2,25"
        f.distgps.Text = "1,5"
        Cliquer(f.Button2)
        f.RadioButton2.Checked = True
        f.latitudedeg.Text = "45"
        f.latitudeminute.Text = "30"
        ' 45 + 30/60 + 56,25/3600 = 45 + 0,5 + 0,015625 gives the latitude 45,515625 checked
        ' below.
        f.latitudeseconde.Text = "56,25"
        f.longitudedeg.Text = "2"
        f.longitudeminute.Text = "15"
        f.longitudeseconde.Text = "0"
        f.distgps.Text = "2"
        Cliquer(f.Button2)
        ' Zone 1 starts with one empty point, row 0; the two points follow it.
        Egal("0|45,5|45,515625", Elements(f.latitudelist1), "latitudes")
        Egal("0' 0' 0'|45' 30' 0'|45' 30' 56,25'", Elements(f.latitudelist2), "degrés minutes secondes")
        Egal("0' 0|2' 15|2' 15", Elements(f.longitudelist3), "degrés minutes")
        Egal("0|1,5|2", Elements(f.distancelist), "distances")
        Egal(3, f.carte2.Overlays(1).Markers.Count, "marqueurs")

        ' Selecting row 0 makes the next Button2 replace that point instead of appending one, so
        ' the point count stays at 3.
        f.latitudelist2.SelectedIndex = 0
        f.RadioButton1.Checked = True
        f.latitudedec.Text = "46"
        f.longitudedec.Text = "3"
        f.distgps.Text = "1"
        Cliquer(f.Button2)
        Egal("46|45,5|45,515625", Elements(f.latitudelist1), "ligne remplacée")
        Egal("1|1,5|2", Elements(f.distancelist), "distance remplacée")
        Egal("3", f.pts_tot.Text, "points")
    End Sub
End Module
