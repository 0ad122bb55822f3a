' Keeps waypoint tables for each zone in form-level arrays indexed by zone number and point index.
' The zone chosen in numeroZR is mirrored into parallel list boxes showing decimal degrees,
' degrees/minutes/seconds, degrees with decimal minutes, distance and point number. Coordinates
' and distances are loaded from text files into the current zone's slots. num_chang1_tab holds
' each zone's last point index, which the display, deletion and transmission loops use as their
' inclusive bound. Deleting a point removes the same row from every list, shifts the arrays and
' redraws the map overlays. The serial side first checks the link with a text handshake, then
' sends zones 1 to 60 as binary values and compares each echoed value before going on.
Partial Public Class form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps the parallel lists aligned, so that one row reads as one point across every column:
    ''' the other lists follow this row's scroll position and selection.
    ''' </summary>
    Private Sub listes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles longitudelist3.SelectedIndexChanged, longitudelist2.SelectedIndexChanged, longitudelist1.SelectedIndexChanged, latitudelist3.SelectedIndexChanged, latitudelist2.SelectedIndexChanged, latitudelist1.SelectedIndexChanged, distancelist.SelectedIndexChanged

        modif1 = 1
        ' Lists are synced in pairs: each latitude list follows its longitude partner, num_point
        ' follows distancelist, then distancelist follows latitudelist1.
        latitudelist1.TopIndex = longitudelist1.TopIndex
        latitudelist2.TopIndex = longitudelist2.TopIndex
        latitudelist3.TopIndex = longitudelist3.TopIndex
        num_point.TopIndex = distancelist.TopIndex
        distancelist.TopIndex = latitudelist1.TopIndex

        ' Skipped while eff1 is 1, because during a deletion the row indices shift under this
        ' handler.
        If (eff1 = 0) Then
            ' The row is read from the list that changed, then pushed to every list, and Label13
            ' shows it one-based, e.g. row 4 shows 5; -1, meaning nothing selected, clears every
            ' selection.
            num_chang1 = sender.SelectedIndex
            Label13.Text = num_chang1 + 1
            distancelist.SelectedIndex = num_chang1
            longitudelist2.SelectedIndex = num_chang1
            latitudelist1.SelectedIndex = num_chang1
            longitudelist1.SelectedIndex = num_chang1
            latitudelist2.SelectedIndex = num_chang1
            latitudelist3.SelectedIndex = num_chang1
            longitudelist3.SelectedIndex = num_chang1
            num_point.SelectedIndex = num_chang1

            longitudelist3.Focus()
            longitudedeg.Select()
        End If

    End Sub


    ''' <summary>
    ''' Deletes the selected point of the current zone from every list and from the arrays, then
    ''' rebuilds the map overlays from the arrays.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        ' Set before any RemoveAt so the selection handler ignores the events raised here; it is
        ' cleared again once the removal is done.
        eff1 = 1
        ' -1 when no row is selected; then nothing is removed and only the map is redrawn.
        num_chang1 = latitudelist1.SelectedIndex

        If (num_chang1 >= 0) Then
            distancelist.Items.RemoveAt(num_chang1)
            latitudelist1.Items.RemoveAt(num_chang1)
            longitudelist1.Items.RemoveAt(num_chang1)
            latitudelist2.Items.RemoveAt(num_chang1)
            longitudelist2.Items.RemoveAt(num_chang1)
            latitudelist3.Items.RemoveAt(num_chang1)
            longitudelist3.Items.RemoveAt(num_chang1)
            If (num_chang1 < type_pt.Items.Count) Then type_pt.Items.RemoveAt(num_chang1)
            ' num_point drops its last entry rather than the deleted row, so numbering stays 1..n
            ' after the removal.
            num_point.Items.RemoveAt(num_point.Items.Count - 1)
            latitudelist1.ClearSelected()
            longitudelist1.ClearSelected()
            latitudelist2.ClearSelected()
            longitudelist2.ClearSelected()
            latitudelist3.ClearSelected()
            longitudelist3.ClearSelected()
            distancelist.ClearSelected()

            ' Shifts each later point down one slot, e.g. deleting row 2 copies row 3 into 2, row
            ' 4 into 3, and so on; the loop reads index i+1 up to 100, so the arrays' second
            ' dimension must reach 100.
            For i = num_chang1 To 99
                latitude_tab(numeroZR.Value, i) = latitude_tab(numeroZR.Value, i + 1)
                longitude_tab(numeroZR.Value, i) = longitude_tab(numeroZR.Value, i + 1)
                distance_gps_tab(numeroZR.Value, i) = distance_gps_tab(numeroZR.Value, i + 1)
                type_pt_tab(numeroZR.Value, i) = type_pt_tab(numeroZR.Value, i + 1)
            Next

            ' Keeps the zone's last index in step with the list, so the display and send loops
            ' stop one point earlier.
            num_chang1_tab(numeroZR.Value) = num_chang1_tab(numeroZR.Value) - 1
            Label13.Text = num_chang1 + 1
            pts_tot.Text = distancelist.Items.Count
            point_tot = distancelist.Items.Count
        End If

        eff1 = 0
        ' Points the current row at the new last row, e.g. 5 rows left gives 4.
        num_chang1 = distancelist.Items.Count - 1

        markersOverlay.Markers.Clear()
        routes.Routes.Clear()

        Dim markers As GMap.NET.WindowsForms.GMapMarker
        distance = 0
        ' The count comes from point_tot, which this method sets only when a row was actually
        ' removed.
        For i As Integer = 0 To point_tot - 1

            ' Each point after the first adds a segment back to its predecessor.
            ' GMapRoute.Distance is in kilometres, so 0.0152 becomes 15.2 m.
            If (i > 0) Then
                Dim points = New List(Of GMap.NET.PointLatLng) From {
                New GMap.NET.PointLatLng(latitude_tab(numeroZR.Value, i), longitude_tab(numeroZR.Value, i)),
                New GMap.NET.PointLatLng(latitude_tab(numeroZR.Value, i - 1), longitude_tab(numeroZR.Value, i - 1))}

                Dim rt = New GMap.NET.WindowsForms.GMapRoute(points, "A")
                distance = rt.Distance * 1000
                rt.Stroke = New Pen(Color.Red, 2)
                routes.Routes.Add(rt)
            End If

            ' The tooltip shows the one-based point number above the segment length, and stays
            ' visible at all times.
            markers = New GMap.NET.WindowsForms.Markers.GMarkerGoogle(New GMap.NET.PointLatLng(latitude_tab(numeroZR.Value, i), longitude_tab(numeroZR.Value, i)), GMap.NET.WindowsForms.Markers.GMarkerGoogleType.black_small)
            markers.ToolTipText = Convert.ToString(i + 1) + vbNewLine + Convert.ToString(distance) + "m"
            markers.ToolTip.Fill = Brushes.Black
            markers.ToolTip.Foreground = Brushes.White
            markers.ToolTip.Stroke = Pens.Black
            markers.ToolTipMode = GMap.NET.WindowsForms.MarkerTooltipMode.Always
            markersOverlay.Markers.Add(markers)

        Next

    End Sub

    ''' <summary>
    ''' Takes the point typed in the boxes of the chosen format (type_coord) and distgps into the
    ''' current zone: over the selected row when a row was picked for editing (modif1), else as the
    ''' next point. The zone's lists are then rebuilt from the arrays, and Button3_Click, with no row
    ''' selected, redraws the map.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim lat, lon As Double
        Dim ligne As Integer = latitudelist1.Items.Count

        Try
            Select Case type_coord
                Case 1
                    lat = CDbl(latitudedec.Text)
                    lon = CDbl(longitudedec.Text)
                Case 2
                    lat = CDbl(latitudedeg.Text) + CDbl(latitudeminute.Text) / 60 + CDbl(latitudeseconde.Text) / 3600
                    lon = CDbl(longitudedeg.Text) + CDbl(longitudeminute.Text) / 60 + CDbl(longitudeseconde.Text) / 3600
                Case 3
                    lat = CDbl(latitudedeg.Text) + CDbl(latitudeminutedec.Text) / 60
                    lon = CDbl(longitudedeg.Text) + CDbl(longitudeminutedec.Text) / 60
            End Select

            If (modif1 = 1 And latitudelist1.SelectedIndex >= 0) Then
                ligne = latitudelist1.SelectedIndex
            Else
                num_chang1_tab(numeroZR.Value) = ligne
                type_pt_tab(numeroZR.Value, ligne) = 0
            End If
            latitude_tab(numeroZR.Value, ligne) = lat
            longitude_tab(numeroZR.Value, ligne) = lon
            distance_gps_tab(numeroZR.Value, ligne) = CLng(1000 * Convert.ToSingle(distgps.Text))
        Catch ex As Exception
            MessageBox.Show("echec.")
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try

        eff1 = 1
        numeroZR_ValueChanged(sender, e)
        eff1 = 0
        modif1 = 0
        point_tot = distancelist.Items.Count
        pts_tot.Text = point_tot
        Button3_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Rebuilds every list for the newly selected zone: first the average and distance rows from
    ''' moyenne_tab and distance_tab, then the coordinate rows from latitude_tab, longitude_tab,
    ''' distance_gps_tab and type_pt_tab.
    ''' </summary>
    Private Sub numeroZR_ValueChanged(sender As Object, e As EventArgs) Handles numeroZR.ValueChanged
        liste_moy.Items.Clear()
        liste_dist.Items.Clear()
        latitudelist1.Items.Clear()
        longitudelist1.Items.Clear()
        latitudelist2.Items.Clear()
        longitudelist2.Items.Clear()
        latitudelist3.Items.Clear()
        longitudelist3.Items.Clear()
        distancelist.Items.Clear()
        num_point.Items.Clear()
        type_pt.Items.Clear()

        latitudedec.Text = ""
        longitudedec.Text = ""
        latitudedeg.Text = ""
        longitudedeg.Text = ""
        latitudeminutedec.Text = ""
        longitudeminutedec.Text = ""
        latitudeseconde.Text = ""
        longitudeseconde.Text = ""
        distgps.Text = ""

        num_chang = -1
        num_chang1 = -1

        ' Rows run up to num_moy_tab and stop at the first zero distance, so if distance_tab(z, 0)
        ' is 0 the zone shows none and num_chang stays -1. A stored average of 4550 displays as
        ' 45.5, and a distance of 12500 as 12.5.
        For i = 0 To num_moy_tab(numeroZR.Value)

            If (distance_tab(numeroZR.Value, i) = 0) Then

                Exit For

            End If
            liste_moy.Items.Add(Convert.ToString(moyenne_tab(numeroZR.Value, i) / 100))
            liste_dist.Items.Add(Convert.ToString(distance_tab(numeroZR.Value, i) / 1000))
            num_chang = i
            Label8.Text = num_chang
        Next


        ' Each coordinate passes through the text boxes. Math.Floor gives whole degrees, the
        ' remainder times 60 gives decimal minutes, and their fraction times 60 gives seconds,
        ' e.g. 45.7625 gives 45, 45.75 and 45. For negatives, Floor moves away from zero, so -0.5
        ' gives -1 degree and 30 minutes.
        For i = 0 To num_chang1_tab(numeroZR.Value)

            latitudedec.Text = Convert.ToString(latitude_tab(numeroZR.Value, i))
            longitudedec.Text = Convert.ToString(longitude_tab(numeroZR.Value, i))
            ' The string form of the stored Long is divided by 1000 through implicit numeric
            ' conversion, e.g. 12345 displays as 12.345.
            distgps.Text = Convert.ToString(distance_gps_tab(numeroZR.Value, i)) / 1000
            ' Parsing the text back with Convert.ToDecimal and CDbl uses the current culture's
            ' decimal separator, the same one Convert.ToString wrote.
            latitudedeg.Text = Math.Floor(Convert.ToDecimal(latitudedec.Text))
            longitudedeg.Text = Math.Floor(Convert.ToDecimal(longitudedec.Text))
            latitudeminutedec.Text = (CDbl(latitudedec.Text) - CDbl(latitudedeg.Text)) * 60
            longitudeminutedec.Text = (CDbl(longitudedec.Text) - CDbl(longitudedeg.Text)) * 60
            latitudeminute.Text = Math.Floor(Convert.ToDecimal(latitudeminutedec.Text))
            longitudeminute.Text = Math.Floor(Convert.ToDecimal(longitudeminutedec.Text))
            latitudeseconde.Text = (CDbl(latitudeminutedec.Text) - CDbl(latitudeminute.Text)) * 60
            longitudeseconde.Text = (CDbl(longitudeminutedec.Text) - CDbl(longitudeminute.Text)) * 60
            latitudelist1.Items.Add(latitudedec.Text)
            longitudelist1.Items.Add(longitudedec.Text)
            ' All three text forms use an apostrophe for every separator, e.g. "45' 45' 45'".
            latitudelist2.Items.Add(latitudedeg.Text + "' " + latitudeminute.Text + "' " + latitudeseconde.Text + "'")
            longitudelist2.Items.Add(longitudedeg.Text + "' " + longitudeminute.Text + "' " + longitudeseconde.Text + "'")
            latitudelist3.Items.Add(latitudedeg.Text + "' " + latitudeminutedec.Text)
            longitudelist3.Items.Add(longitudedeg.Text + "' " + longitudeminutedec.Text)
            distancelist.Items.Add(distgps.Text)
            num_point.Items.Add(i + 1)
            type_pt.Items.Add(LibelleTypeDepuisCode(type_pt_tab(numeroZR.Value, i)))
            num_chang1 = i
            Label13.Text = i + 1

        Next

    End Sub

    ''' <summary>
    ''' Checks the link by opening the chosen port, sending "aok" and waiting up to 5 s for a reply
    ''' ending in "ok". ReadTo drops that "ok", so the device must answer "connexionok" for the send
    ''' controls to appear.
    ''' </summary>
    Private Sub connect_Click(sender As Object, e As EventArgs) Handles connect.Click
        GroupBox4.Visible = False
        Button4.Visible = True

        If (com.Text = "") Then
            MessageBox.Show("Veuillez choisir un port. Si le REGULMASTER II n'est pas raccordé au PC, Veuillez quitter le programme, connecter le REGULMASTER II au pc via le l'adaptateur usb serie, et redemarrer le programme.")
        Else
            ' An empty choice only shows the message; Open below still runs with whatever PortName
            ' was set before.
            SerialPort1.PortName = com.Text
        End If


        Try

            SerialPort1.Open()
            SerialPort1.Write("aok")
            time = 0
            str_connexion = ""
            SerialPort1.ReadTimeout = 5000
            str_connexion = SerialPort1.ReadTo("ok")

            If (str_connexion = "connexion") Then
                GroupBox1.Visible = True
                GroupBox2.Visible = True
                envoi.Visible = True
                lire.Visible = True
                envoi_dist.Visible = True
                envoi_moy.Visible = True

                GroupBox4.Visible = False
            End If

        Catch ex As Exception
            MessageBox.Show("echec. choisissez le port adapté à l'adaptateur usb et connectez le REGULMASTER II au PC")
            SerialPort1.Close()

        End Try
        ' The port is closed after every attempt; envoi_Click opens it again itself.
        SerialPort1.Close()

    End Sub

    ''' <summary>
    ''' Sends zones 1 to 60 in two passes, distances first and then coordinates. The device echoes
    ''' each value, and the echo is compared byte for byte before the next value goes out.
    ''' </summary>
    Private Sub envoi_Click(sender As Object, e As EventArgs) Handles envoi.Click
        Dim transmis As Boolean = False

        GroupBox3.Visible = True
        Label19.Visible = True
        Label19.Text = "ENVOI VERS REGULMASTER"

        Try
            SerialPort1.Open()
            SerialPort1.Write("env0")
            time = 0
            ' Waits up to 50 s for a reply ending in "ok"; the device must answer "envdonnok" for
            ' the transfer to start.
            SerialPort1.ReadTimeout = 50000
            Dim valeur As String = SerialPort1.ReadTo("ok")
            If (valeur = "envdonn") Then

                System.Threading.Thread.Sleep(1000)

                ' Zone 0 is never sent. Each zone sends rows 0 through num_chang1_tab(j), then
                ' "suiv".
                For j = 1 To 60

                    ProgressBar2.Maximum = Math.Max(num_chang1_tab(j), 0)

                    For i = 0 To num_chang1_tab(j)

                        ProgressBar1.Value = j
                        ProgressBar2.Value = i
                        Label10.Text = j.ToString()

                        ' Sends the distance as a UInt32 in BitConverter's machine byte order,
                        ' little-endian on x86 and x64, so 12345 goes out as 39 30 00 00 hex, with
                        ' the point's type code in the top two bits; a negative value raises
                        ' OverflowException, handled by the general Catch below.
                        Dim uint32Bytes As Byte() = BitConverter.GetBytes(Convert.ToUInt32(Math.Round(distance_gps_tab(j, i))) Or (CUInt(type_pt_tab(j, i)) << 30))
                        SerialPort1.Write(uint32Bytes, 0, 4)
                        ' Blocks until 4 bytes come back, and these must equal the 4 just sent.
                        Dim retourBytes24() As Byte = LireOctetsExactement(SerialPort1, 4)

                        If retourBytes24(0) <> uint32Bytes(0) OrElse
                           retourBytes24(1) <> uint32Bytes(1) OrElse
                           retourBytes24(2) <> uint32Bytes(2) OrElse
                           retourBytes24(3) <> uint32Bytes(3) Then
                            ' erreur d'acquittement : on stoppe tout de suite
                            MessageBox.Show("echec à la distance " & Convert.ToString(i))
                            ' Skips the rest of both passes; finA still sends "fini1234" to end
                            ' the session.
                            GoTo finA
                        End If

                    Next
                    SerialPort1.Write("suiv")
                    System.Threading.Thread.Sleep(50)
                Next

                ' "cord" opens the coordinate pass, which follows the same zone and row order as
                ' the distance pass.
                SerialPort1.Write("cord")
                System.Threading.Thread.Sleep(500)
                For j = 1 To 60

                    ProgressBar2.Maximum = Math.Max(num_chang1_tab(j), 0)
                    For i = 0 To num_chang1_tab(j)

                        Dim intLat As Integer
                        Dim intLon As Integer
                        Dim latBytes As Byte()
                        Dim lonBytes As Byte()
                        Dim k As Byte
                        ProgressBar1.Value = j
                        ProgressBar2.Value = i
                        Label10.Text = j.ToString()

                        System.Threading.Thread.Sleep(10)
                        ' Each point goes as two Int32 values from CoordDoubleVersInt32, latitude
                        ' bytes then longitude bytes, written back to back.
                        intLat = CoordDoubleVersInt32(latitude_tab(j, i))
                        intLon = CoordDoubleVersInt32(longitude_tab(j, i))

                        latBytes = BitConverter.GetBytes(intLat)
                        lonBytes = BitConverter.GetBytes(intLon)

                        ' Envoi binaire
                        ' On écrit directement les 4 octets de latBytes, puis les 4 octets de lonBytes sous la même trame
                        SerialPort1.Write(latBytes, 0, 4)
                        SerialPort1.Write(lonBytes, 0, 4)


                        ' The 8-byte echo must hold the latitude in bytes 0 to 3 and the longitude
                        ' in bytes 4 to 7, in the order written.
                        Dim retourBytes As Byte() = LireOctetsExactement(SerialPort1, 8)

                        ' Vérifier l'intégrité : latitude
                        For k = 0 To 3
                            If latBytes(k) <> retourBytes(k) Then
                                MessageBox.Show("echec latitude.")
                                GoTo finA
                            End If
                        Next

                        ' Vérifier l'intégrité : longitude
                        For k = 0 To 3
                            If lonBytes(k) <> retourBytes(k + 4) Then
                                MessageBox.Show("echec longitude.")
                                GoTo finA
                            End If
                        Next


                        ' Tout est OK pour ce point
                    Next
                    System.Threading.Thread.Sleep(100)
                    ' Each coordinate zone ends with the 8-character "suiv1234", whereas the
                    ' distance pass sends "suiv".
                    SerialPort1.Write("suiv1234")
                    System.Threading.Thread.Sleep(50)
                Next
                transmis = True
            Else
                MessageBox.Show("echec.")
            End If
        Catch ex As TimeoutException
            ' A timeout or any other exception closes the port and returns without sending
            ' "fini1234" and without hiding the send buttons.
            MessageBox.Show("echec. choisissez le port adapté à l'adaptateur usb et connectez le REGULMASTER II au PC")
            SerialPort1.Close()
            Exit Sub

        Catch ex As Exception
            MessageBox.Show("Erreur d'envoi : " & ex.Message)
            SerialPort1.Close()
            Exit Sub

        End Try
' Reached after both passes complete, after any echo mismatch, and when the handshake reply is not
' "envdonn". Each of these sends "fini1234"; only a completed transfer is reported as done and
' hides the send buttons.
finA:

        SerialPort1.Write("fini1234")
        GroupBox3.Visible = False
        If Not transmis Then
            SerialPort1.Close()
            Exit Sub
        End If
        MessageBox.Show("Transmission effectuée")
        SerialPort1.Close()
        envoi.Visible = False
        envoi_dist.Visible = False
        envoi_moy.Visible = False
        GroupBox4.Visible = True

    End Sub

    ''' <summary>
    ''' Saves the current zone as lines "longitude,latitude,distance,type" with decimal commas
    ''' turned into dots, e.g. "2.35,48.85,1.2,CP". Only as many rows as the shortest of the four
    ''' lists are written, so an empty type_pt list gives a file with no lines.
    ''' </summary>
    Private Sub enregistrer_Click(sender As Object, e As EventArgs) Handles enregistrer.Click
        Dim k As Integer = 0
        Dim rowString As String

        SaveFileDialog1.Filter = "Fichier texte (*.txt)|*.txt"

        If SaveFileDialog1.ShowDialog = DialogResult.OK Then
            Try
                Using writer As New System.IO.StreamWriter(SaveFileDialog1.FileName)
                    For k = 0 To Math.Min(Math.Min(longitudelist1.Items.Count, latitudelist1.Items.Count), Math.Min(distancelist.Items.Count, type_pt.Items.Count)) - 1

                        rowString = Replace(longitudelist1.Items(k).ToString(), ",", ".") & "," & Replace(latitudelist1.Items(k).ToString(), ",", ".") & "," & Replace(distancelist.Items(k).ToString(), ",", ".") & "," & type_pt.Items(k).ToString()

                        writer.WriteLine(rowString)
                    Next
                End Using
            Catch ex As Exception
                MessageBox.Show("echec.")
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads a coordinate file into the current zone: each line is split on commas, with field 0 as
    ''' longitude and field 1 as latitude. That is the order enregistrer_Click writes, so saved
    ''' files load back.
    ''' </summary>
    Private Sub choix_fichier_Click(sender As Object, e As EventArgs) Handles choix_fichier.Click

        Dim listelist() As String
        Dim listeline As String
        ' i is a Byte, so reading a 256th line overflows it and the Catch below reports the error.
        Dim i As Byte
        i = 0

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                Using objReader As New System.IO.StreamReader(OpenFileDialog1.FileName)
                    latitudelist1.Items.Clear()
                    longitudelist1.Items.Clear()
                    latitudelist2.Items.Clear()
                    longitudelist2.Items.Clear()
                    latitudelist3.Items.Clear()
                    longitudelist3.Items.Clear()

                    Do
                        listeline = objReader.ReadLine()

                        If Not listeline Is Nothing Then

                            listelist = listeline.Split(","c)

                            ' Dots become commas so the numbers parse under a decimal-comma culture; a
                            ' line with fewer than two fields raises an exception, which the Catch
                            ' reports.
                            listelist(0) = Replace(listelist(0), ".", ",")
                            listelist(1) = Replace(listelist(1), ".", ",")

                            latitudelist1.Items.Add(listelist(1))
                            longitudelist1.Items.Add(listelist(0))
                            latitudedec.Text = listelist(1)
                            longitudedec.Text = listelist(0)

                            latitudedeg.Text = Math.Floor(Convert.ToDecimal(latitudedec.Text))
                            longitudedeg.Text = Math.Floor(Convert.ToDecimal(longitudedec.Text))
                            latitudeminutedec.Text = (CDbl(latitudedec.Text) - CDbl(latitudedeg.Text)) * 60
                            longitudeminutedec.Text = (CDbl(longitudedec.Text) - CDbl(longitudedeg.Text)) * 60
                            latitudeminute.Text = Math.Floor(Convert.ToDecimal(latitudeminutedec.Text))
                            longitudeminute.Text = Math.Floor(Convert.ToDecimal(longitudeminutedec.Text))
                            latitudeseconde.Text = (CDbl(latitudeminutedec.Text) - CDbl(latitudeminute.Text)) * 60
                            longitudeseconde.Text = (CDbl(longitudeminutedec.Text) - CDbl(longitudeminute.Text)) * 60
                            latitudelist2.Items.Add(latitudedeg.Text + "' " + latitudeminute.Text + "' " + latitudeseconde.Text + "'")
                            longitudelist2.Items.Add(longitudedeg.Text + "' " + longitudeminute.Text + "' " + longitudeseconde.Text + "'")
                            latitudelist3.Items.Add(latitudedeg.Text + "' " + latitudeminutedec.Text)
                            longitudelist3.Items.Add(longitudedeg.Text + "' " + longitudeminutedec.Text)
                            ' Values are converted with Convert.ToDouble, keeping their full
                            ' precision in the Double arrays.
                            latitude_tab(numeroZR.Value, i) = Convert.ToDouble(latitudedec.Text)
                            longitude_tab(numeroZR.Value, i) = Convert.ToDouble(longitudedec.Text)

                            i = i + 1
                        End If
                    Loop While Not listeline Is Nothing

                    ' i counts the lines read, so the warning appears from 100 lines up.
                    If (i > 99) Then
                        MessageBox.Show("Attention vous avez plus de 100 points, reduisez leur nombre!")
                    End If

                End Using

            Catch ex As Exception
                MessageBox.Show("echec.")
                MessageBox.Show(ex.Message)
            End Try

            ' The point count comes from distancelist, not from the coordinate lists just filled,
            ' so the zone's bound follows the distances already loaded.
            num_chang1 = distancelist.Items.Count - 1
            num_chang1max = num_chang1
            num_chang1_tab(numeroZR.Value) = num_chang1max
            Label13.Text = num_chang1 + 1
            pts_tot.Text = num_chang1 + 1
        End If
    End Sub

    Private Sub Label11_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub distgps_TextChanged(sender As Object, e As EventArgs) Handles distgps.TextChanged

    End Sub

    ''' <summary>
    ''' Loads one distance per line into the current zone, e.g. "1.234" becomes "1,234" and is
    ''' stored as 1234.
    ''' </summary>
    Private Sub choix_fichier_distances_Click(sender As Object, e As EventArgs) Handles choix_fichier_distances.Click
        Dim listeline As String
        Dim i As Byte
        i = 0

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                Using objReader As New System.IO.StreamReader(OpenFileDialog1.FileName)
                    distancelist.Items.Clear()

                    Do
                        listeline = objReader.ReadLine()

                        If Not listeline Is Nothing Then

                            listeline = Replace(listeline, ".", ",")
                            distancelist.Items.Add(listeline)
                            distgps.Text = listeline

                            ' Parsed by Convert.ToSingle under the current culture, then scaled by
                            ' 1000 and rounded to Long by CLng.
                            distance_gps_tab(numeroZR.Value, i) = CLng(1000 * Convert.ToSingle(distgps.Text))

                            i = i + 1
                        End If
                    Loop While Not listeline Is Nothing

                    ' The same 100-line warning as for coordinates; i is again a Byte, so a 256th line
                    ' overflows and is reported by the Catch.
                    If (i > 99) Then
                        MessageBox.Show("Attention vous avez plus de 100 points, envoi distances uniquement!")
                    End If

                End Using

            Catch ex As Exception
                MessageBox.Show("echec.")
                MessageBox.Show(ex.Message)
            End Try

            ' Here the count comes from the list just filled, e.g. 12 lines give last index 11,
            ' and it becomes the bound that coordinate loading also keeps.
            num_chang1 = distancelist.Items.Count - 1
            num_chang1max = num_chang1
            num_chang1_tab(numeroZR.Value) = num_chang1max
            Label13.Text = num_chang1 + 1
            pts_tot.Text = num_chang1 + 1
        End If
    End Sub

    ''' <summary>
    ''' Maps a point-type label to its code, ignoring case and surrounding spaces, e.g. " cp " gives
    ''' 1; any unknown label gives 0, the same code as "AUTO".
    ''' </summary>
    Private Function CodeTypeDepuisLibelle(ByVal libelle As String) As Byte
        Dim t As String = libelle.Trim().ToUpper()
        Select Case t
            Case "AUTO" : Return 0
            Case "CP" : Return 1
            Case "PK" : Return 2
            Case "CH" : Return 3
            Case Else : Return 0 ' défaut souhaité
        End Select
    End Function

    ''' <summary>
    ''' The inverse of CodeTypeDepuisLibelle for codes 0 to 3; any other code gives "AUTO", so a
    ''' round trip always yields one of the four labels.
    ''' </summary>
    Private Function LibelleTypeDepuisCode(ByVal code As Byte) As String
        Select Case code
            Case 0 : Return "AUTO"
            Case 1 : Return "CP"
            Case 2 : Return "PK"
            Case 3 : Return "CH"
            Case Else : Return "AUTO" ' défaut souhaité
        End Select
    End Function

End Class
