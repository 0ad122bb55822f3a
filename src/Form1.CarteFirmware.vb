' Loads a semicolon-separated track file into per-zone arrays, shows each point in several
' coordinate formats, draws the route on the GMap control, and exchanges data and firmware bytes
' with the device over SerialPort1. The zone picked in numeroZR is the first index of
' latitude_tab, longitude_tab, distance_gps_tab and type_pt_tab. fichiercst_Click fills these
' arrays and num_chang1_tab, and Button7_Click reads them back to draw the route. envoi_moy_Click
' sends distance_tab and moyenne_tab for zones 1 to 60, using the per-zone counts in
' num_moy_tab. open_firmware_Click must run before envoi_firmware_Click, because it fills
' envoi_octets and longueur_envoi_octet, which the send loop consumes.
Imports System.Math
Imports System.Threading
Imports GMap
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports GMap.NET.MapProviders
Partial Public Class form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A session starts with "moy" and the reply must be "envmoyd" followed by "ok". Every value is
    ''' rounded, turned into 4 bytes by IEEE_Microchip.IeeeToMicrochipByte, written, and the device
    ''' must echo the same 4 bytes. "suiv" moves to the next zone. "moye" switches from distances to
    ''' averages. "fini1234" closes the session.
    ''' </summary>
    Private Sub envoi_moy_Click(sender As Object, e As EventArgs) Handles envoi_moy.Click
        Dim valeur As Byte
        Dim transmis As Boolean = False


        GroupBox3.Visible = True
        Label19.Visible = True
        Label19.Text = "ENVOI VERS REGULMASTER"

        Try

            SerialPort1.Open()
            SerialPort1.Write("moy")

            time = 0
            str_connexion = ""
            SerialPort1.ReadTimeout = 50000
            ' ReadTo returns the text before "ok" and consumes the "ok" itself. It waits up to
            ' 50000 ms before throwing TimeoutException.
            str_connexion = SerialPort1.ReadTo("ok")

            ' Any other reply skips both tables, shows echec and falls through to label 9.
            If str_connexion = "envmoyd" Then


                Threading.Thread.Sleep(1000)

                ' Zones run from 1 to 60. Entry 0 of num_moy_tab is never sent.
                For j = 1 To 60
                    ProgressBar2.Maximum = Math.Max(num_moy_tab(j), 0)
                    For i = 0 To num_moy_tab(j)
                        ProgressBar1.Value = j
                        ProgressBar2.Value = i

                        Label10.Text = j

                        ' Floor(x + 0.5) rounds halves up: 12.5 gives 13 and 12.4 gives 12. The
                        ' rounded value is written back into the table.
                        distance_tab(j, i) = Floor(distance_tab(j, i) + 0.5)
                        donnee_transmise = IEEE_Microchip.IeeeToMicrochipByte(distance_tab(j, i))

                        SerialPort1.Write(donnee_transmise, 0, 4)
                        ' Each ReadByte blocks for up to ReadTimeout. A silent device ends up in
                        ' the TimeoutException handler.
                        For m As Byte = 0 To 3
                            valeur = SerialPort1.ReadByte
                            donnee_recue(m) = valeur
                        Next

                        ' Or evaluates all four comparisons, so any single differing byte counts
                        ' as a failed echo.
                        If donnee_recue(0) <> donnee_transmise(0) Or donnee_recue(1) <> donnee_transmise(1) Or donnee_recue(2) <> donnee_transmise(2) Or donnee_recue(3) <> donnee_transmise(3) Then
                            MessageBox.Show("echec à la distance " & Convert.ToString(i))
                            ' Leaves both loops with the port still open, so label 9 can still
                            ' send "fini1234".
                            GoTo 9
                        End If
                    Next
                    Threading.Thread.Sleep(100)
                    ' The pauses around "suiv" give the device time to switch zones before the
                    ' next value arrives.
                    SerialPort1.Write("suiv")
                    Threading.Thread.Sleep(50)
                Next

                ' The average table is sent with the same per-value echo check and the same zone
                ' ranges as the distances.
                SerialPort1.Write("moye")
                Threading.Thread.Sleep(500)
                For j = 1 To 60
                    ProgressBar2.Maximum = Math.Max(num_moy_tab(j), 0)
                    For i = 0 To num_moy_tab(j)
                        ProgressBar1.Value = j
                        ProgressBar2.Value = i

                        Label10.Text = j

                        Threading.Thread.Sleep(10)

                        moyenne_tab(j, i) = Floor(moyenne_tab(j, i) + 0.5)
                        donnee_transmise = IEEE_Microchip.IeeeToMicrochipByte(moyenne_tab(j, i))

                        SerialPort1.Write(donnee_transmise, 0, 4)

                        For m As Byte = 0 To 3
                            valeur = SerialPort1.ReadByte
                            donnee_recue(m) = valeur
                        Next

                        If donnee_recue(0) <> donnee_transmise(0) Or donnee_recue(1) <> donnee_transmise(1) Or donnee_recue(2) <> donnee_transmise(2) Or donnee_recue(3) <> donnee_transmise(3) Then
                            MessageBox.Show("echec moyenne à la distance " & Convert.ToString(i))
                            GoTo 9
                        End If
                    Next
                    Threading.Thread.Sleep(100)
                    SerialPort1.Write("suiv")
                    Threading.Thread.Sleep(50)
                Next
                transmis = True
            Else
                MessageBox.Show("echec.")
            End If


        Catch ex As TimeoutException
            MessageBox.Show("echec. choisissez le port adapté à l'adaptateur usb et connectez le REGULMASTER II au PC")
            ' After this Close, IsOpen is false, so the code at label 9 skips "fini1234".
            SerialPort1.Close()
        Catch ex As Exception
            MessageBox.Show("Erreur d'envoi : " + ex.Message)
            SerialPort1.Close()
        End Try

9:

        ' "fini1234" is written only while the port is still open, that is, after a finished or
        ' aborted transfer but not after a timeout or an error.
        If SerialPort1.IsOpen Then
            SerialPort1.Write("fini1234")
        End If


        GroupBox3.Visible = False
        ' Only a finished transfer is reported as done and hides the send buttons.
        If Not transmis Then
            SerialPort1.Close()
            Exit Sub
        End If
        MessageBox.Show("Transmission effectuée")
        SerialPort1.Close()

        ' The send buttons are hidden and GroupBox4 is shown.
        envoi.Visible = False
        envoi_dist.Visible = False
        envoi_moy.Visible = False
        GroupBox4.Visible = True
    End Sub


    ''' <summary>
    ''' Reads the chosen file twice. The first pass counts lines into j; the second splits each line
    ''' on ';', taking elem(1) as the distance, elem(2) as latitude and elem(3) as longitude. Lines
    ''' whose distance is below dist_minimale are dropped. The step l is set from the line count
    ''' and again at each drop, and only every l-th remaining line is kept, which keeps the list
    ''' near 256 points.
    ''' </summary>
    Private Sub fichiercst_Click(sender As Object, e As EventArgs) Handles fichiercst.Click

        Dim elem() As String
        Dim i As Integer
        ' Starts at -1 so the first kept point gets index 0 in the list boxes and arrays.
        i = -1
        Dim j, k, y, l, m As Integer
        Dim n As Integer
        j = 0
        k = 0
        y = 0
        l = 0
        m = 0


        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "Fichier texte (*.csv)|*.csv"

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then


            Try


                Using MyRead As New IO.StreamReader(OpenFileDialog1.FileName)

                    latitudelist1.Items().Clear()
                    longitudelist1.Items().Clear()
                    latitudelist2.Items().Clear()
                    longitudelist2.Items().Clear()
                    latitudelist3.Items().Clear()
                    longitudelist3.Items().Clear()
                    distancelist.Items.Clear()

                    num_point.Items.Clear()

                    Dim b As Integer = 0
                    Dim ligne As String

                    ' Clears the first 300 slots of the current zone. Nothing assigned to a numeric
                    ' element gives 0.
                    For b = 0 To ((300) - 1)
                        latitude_tab(numeroZR.Value, b) = Nothing
                        longitude_tab(numeroZR.Value, b) = Nothing
                        distance_gps_tab(numeroZR.Value, b) = Nothing
                    Next


                    ' This pass only counts lines. j is used later to work out the step.
                    While (Not MyRead.EndOfStream)
                        MyRead.ReadLine() 'on lit une ligne de notre fichier
                        j = j + 1
                    End While

                    ' Rewinds the stream so the second pass starts again at the first line.
                    MyRead.BaseStream.Seek(0, IO.SeekOrigin.Begin)    ' Back to the top 
                    l = Ceiling(j / 256)

                    Do
                        ligne = MyRead.ReadLine()
                        If ligne IsNot Nothing Then


                            elem = ligne.Split(";"c)
                            ' Dots become commas because the later conversions parse with the current
                            ' culture. A line with fewer than four fields throws here and ends the
                            ' load in the Catch below.
                            elem(0) = Replace(elem(0), ".", ",")
                            elem(1) = Replace(elem(1), ".", ",")
                            elem(2) = Replace(elem(2), ".", ",")
                            elem(3) = Replace(elem(3), ".", ",")
                            ' elem(1) is a string, so it is converted implicitly for the comparison
                            ' with the dist_minimale value.
                            If (elem(1) < Convert.ToDecimal(dist_minimale.Text)) Then
                                y = y + 1
                                k = j - y
                                ' Example: 600 lines with one dropped gives y = 1, k = 599 and l =
                                ' Ceiling(599 / 256) = 3, so the lines with m = 0, 3, 6 and so on are
                                ' kept, about 200 points.
                                l = Ceiling(k / 256)
                                n = Round(255 - k / l)
                                Continue Do
                            End If

                            ' m counts every line that passed the distance filter, kept or not. The
                            ' step applies to that count.
                            If (m Mod l = 0) Then
                                i = i + 1
                                num_point.Items.Add(i + 1)
                                Me.latitudelist1.Items.Add(elem(2))
                                Me.longitudelist1.Items.Add(elem(3))
                                ' The distance shown in the list is the file value divided by 1000.
                                Me.distancelist.Items.Add(elem(1) / 1000)

                                latitudedec.Text = elem(2)
                                longitudedec.Text = elem(3)
                                distgps.Text = elem(1)

                                ' The text boxes hold the intermediate values. Example: 45.755 gives
                                ' 45 degrees, 45.3 decimal minutes, 45 minutes and 18 seconds. Floor
                                ' rounds negatives down, so -1.5 gives -2 degrees and 30 minutes.
                                latitudedeg.Text = Floor(Convert.ToDecimal(latitudedec.Text))
                                longitudedeg.Text = Floor(Convert.ToDecimal(longitudedec.Text))
                                latitudeminutedec.Text = (CDbl(latitudedec.Text) - CDbl(latitudedeg.Text)) * 60
                                longitudeminutedec.Text = (CDbl(longitudedec.Text) - CDbl(longitudedeg.Text)) * 60

                                latitudeminute.Text = Floor(Convert.ToDecimal(latitudeminutedec.Text))
                                longitudeminute.Text = Floor(Convert.ToDecimal(longitudeminutedec.Text))
                                latitudeseconde.Text = (CDbl(latitudeminutedec.Text) - CDbl(latitudeminute.Text)) * 60
                                longitudeseconde.Text = (CDbl(longitudeminutedec.Text) - CDbl(longitudeminute.Text)) * 60


                                ' List 2 shows degrees, minutes and seconds; list 3 shows degrees and
                                ' decimal minutes.
                                Me.latitudelist2.Items.Add(latitudedeg.Text + "' " + latitudeminute.Text + "' " + latitudeseconde.Text + "'")
                                Me.longitudelist2.Items.Add(longitudedeg.Text + "' " + longitudeminute.Text + "' " + longitudeseconde.Text + "'")

                                Me.latitudelist3.Items.Add(latitudedeg.Text + "' " + latitudeminutedec.Text)
                                Me.longitudelist3.Items.Add(longitudedeg.Text + "' " + longitudeminutedec.Text)

                                ' Convert.ToDouble keeps the stored coordinates at Double precision.
                                latitude_tab(numeroZR.Value, i) = Convert.ToDouble(latitudedec.Text)
                                longitude_tab(numeroZR.Value, i) = Convert.ToDouble(longitudedec.Text)
                                distance_gps_tab(numeroZR.Value, i) = Convert.ToSingle(distgps.Text)
                            End If

                            m = m + 1

                        End If
                    Loop Until ligne Is Nothing

                    ' i is the last index, so this warns when more than 256 points were kept.
                    If i > 255 Then
                        MessageBox.Show("Attention vous avez plus de 255 points, envoi distances uniquement!")
                    End If

                End Using

            Catch ex As Exception
                MessageBox.Show("echec.")
                MessageBox.Show(ex.Message)
            End Try


            ' Also runs after a failed load, using whatever rows reached distancelist. The last
            ' index goes into num_chang1_tab for the zone, and the count goes into the labels and
            ' point_tot.
            num_chang1 = distancelist.Items.Count - 1
            num_chang1max = num_chang1
            num_chang1_tab(numeroZR.Value) = num_chang1max
            Me.Label13.Text = num_chang1 + 1
            Me.pts_tot.Text = num_chang1 + 1
            point_tot = num_chang1 + 1
        End If
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        SplitContainer1.Visible = False
    End Sub

    Private Sub latitudedec_TextChanged(sender As Object, e As EventArgs) Handles latitudedec.TextChanged

    End Sub
    ''' <summary>
    ''' Codes 1 to 3 match the labels given by LibelleTypeDepuisCode2, so a marker's colour and its
    ''' tooltip type always agree.
    ''' </summary>
    Private Function MarkerTypeDepuisCodeType(ByVal code As Byte) As GMarkerGoogleType
        Select Case code
            Case 1
                Return GMarkerGoogleType.red_pushpin
            Case 2
                Return GMarkerGoogleType.green_pushpin
            Case 3
                Return GMarkerGoogleType.yellow_pushpin
            Case Else
                Return GMarkerGoogleType.blue_pushpin
        End Select
    End Function
    Private Function LibelleTypeDepuisCode2(ByVal code As Byte) As String
        Select Case code
            Case 1 : Return "CP"
            Case 2 : Return "PK"
            Case 3 : Return "CH"
            Case Else : Return "AUTO"
        End Select
    End Function

    ''' <summary>
    ''' Centres the map on the zone's first point and empties both overlays. It then adds a red
    ''' two-point route from each point back to the one before it, plus one marker per point.
    ''' markersOverlay and routes are used here without being created, so they must already exist.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click

        Dim latitude3, longitude3 As Double

        Dim k As Integer = 0
        Dim code As Byte
        Dim Libelle As String
        Dim marqueur As GMapMarker
        SplitContainer1.BringToFront()


        SplitContainer1.Visible = True

        carte2.ShowCenter = False
        carte2.MapProvider = GMapProviders.GoogleMap
        carte2.DragButton = MouseButtons.Left
        carte2.MouseWheelZoomEnabled = True
        carte2.MinZoom = 5
        carte2.MaxZoom = 100
        carte2.Zoom = 14
        latitude3 = latitude_tab(numeroZR.Value, 0)
        longitude3 = longitude_tab(numeroZR.Value, 0)
        carte2.Position = New PointLatLng(latitude3, longitude3)


        markersOverlay.Markers.Clear()
        routes.Routes.Clear()
        carte2.Overlays.Clear()
        distance = 0


        ' point_tot comes from the last load, so it may not match the zone currently shown in
        ' numeroZR.
        For k = 0 To (point_tot - 1)

            If k > 0 Then
                Dim points As New List(Of PointLatLng)
                points.Add(New PointLatLng(latitude_tab(numeroZR.Value, k), longitude_tab(numeroZR.Value, k)))
                points.Add(New PointLatLng(latitude_tab(numeroZR.Value, k - 1), longitude_tab(numeroZR.Value, k - 1)))
                Dim route As New GMapRoute(points, "A")


                ' route.Distance is multiplied by 1000 to give the segment length shown in metres.
                distance = (route.Distance * 1000)

                route.Stroke = New Pen(Color.Red, 2)
                routes.Routes.Add(route)


            End If


            code = type_pt_tab(numeroZR.Value, k)
            Libelle = LibelleTypeDepuisCode2(code)

            marqueur = New GMarkerGoogle(New PointLatLng(latitude_tab(numeroZR.Value, k), longitude_tab(numeroZR.Value, k)), MarkerTypeDepuisCodeType(code))
            marqueur.ToolTipText = "Pt " & Convert.ToString(k + 1) & vbCrLf & "Type : " & Libelle & vbCrLf & "Dist GPS : " & Convert.ToString(distance_gps_tab(numeroZR.Value, k)) & vbCrLf & "Dist seg : " & Convert.ToString(distance) & " m"
            marqueur.ToolTip.Fill = Brushes.Black
            marqueur.ToolTip.Foreground = Brushes.White
            marqueur.ToolTip.Stroke = Pens.Black
            marqueur.ToolTipMode = MarkerTooltipMode.Always
            markersOverlay.Markers.Add(marqueur)
        Next
        ' The route overlay is added before the marker overlay, so the markers are drawn on top of
        ' the lines.
        carte2.Overlays.Add(routes)
        carte2.Overlays.Add(markersOverlay)

    End Sub
    Private Sub carte2_OnMarkerClick(ByVal item As GMapMarker, ByVal e As MouseEventArgs)

        Console.WriteLine(String.Format("Marker {0} was clicked.", item.Tag))
        MessageBox.Show("Attention vous avez plus de 100 points, envoi distances uniquement!")
    End Sub


    Private Sub Label29_Click(sender As Object, e As EventArgs) Handles Label29.Click

    End Sub

    ''' <summary>
    ''' Copies the selected index to the other lists, which fichiercst_Click fills in step, so the
    ''' rows line up.
    ''' </summary>
    Private Sub num_point_SelectedIndexChanged(sender As Object, e As EventArgs) Handles num_point.SelectedIndexChanged
        modif1 = 1
        If eff1 = 0 Then
            num_chang1 = num_point.SelectedIndex
            Me.Label13.Text = num_chang1 + 1
            distancelist.SelectedIndex = num_chang1
            latitudelist1.SelectedIndex = num_chang1
            longitudelist1.SelectedIndex = num_chang1
            longitudelist2.SelectedIndex = num_chang1
            latitudelist3.SelectedIndex = num_chang1
            longitudelist3.SelectedIndex = num_chang1
            num_point.SelectedIndex = num_chang1
            num_point.Focus()
            num_point.Select()
        End If
    End Sub

    Private Sub satellite_Click(sender As Object, e As EventArgs) Handles satellite.Click
        carte2.MapProvider = GMapProviders.GoogleSatelliteMap
    End Sub

    Private Sub carte_Click(sender As Object, e As EventArgs) Handles carte.Click
        carte2.MapProvider = GMapProviders.GoogleMap
    End Sub

    Private Function UnicodeStringToBytes(str As String) As Byte()
        Return System.Text.UnicodeEncoding.Unicode.GetBytes(str)

    End Function
    ''' <summary>
    ''' Uses only the first line of the file, read as hex text with two characters per byte.
    ''' Example: a 10-character line gives 5 bytes and longueur_envoi_octet = 4.
    ''' </summary>
    Private Sub open_firmware_Click(sender As Object, e As EventArgs) Handles open_firmware.Click
        Dim ligne As String

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try

                Using MyRead As New IO.StreamReader(OpenFileDialog1.FileName)

                    ligne = MyRead.ReadLine()

                    If ligne IsNot Nothing Then

                        longueur_envoi_octet = (ligne.Length / 2) - 1

                        Dim elem(ligne.Length) As String

                        ReDim envoi_octets(longueur_envoi_octet)


                        Label13.Text = longueur_envoi_octet

                        For i = 0 To ligne.Length - 1 Step 2
                            ' i is always even here, so i / 2 is a whole index.
                            elem(i / 2) = ligne(i) & ligne(i + 1)
                        Next

                        For i = 0 To longueur_envoi_octet
                            ' Parses each pair as base 16. A non-hex pair throws FormatException,
                            ' which the Catch below reports.
                            envoi_octets(i) = Convert.ToByte(elem(i), 16)
                        Next

                        ' envoi_octets is already complete before this display loop, which lists
                        ' at most the first 2001 bytes.
                        For i = 0 To Math.Min(2000, longueur_envoi_octet)
                            longitudelist1.Items.Add(elem(i))
                            num_point.Items.Add(envoi_octets(i))
                        Next

                        ' Lists the last five bytes of the file.
                        longitudelist1.Items.Add(envoi_octets(longueur_envoi_octet - 4))
                        longitudelist1.Items.Add(envoi_octets(longueur_envoi_octet - 3))
                        longitudelist1.Items.Add(envoi_octets(longueur_envoi_octet - 2))
                        longitudelist1.Items.Add(envoi_octets(longueur_envoi_octet - 1))
                        longitudelist1.Items.Add(envoi_octets(longueur_envoi_octet))


                    End If

                End Using

            Catch ex As Exception
                MessageBox.Show("echec.")
                MessageBox.Show(ex.Message)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' After any buffered bytes are drained, the device must send 121 before each even-indexed byte
    ''' and 120 before each odd-indexed byte. The extra i = i + 1 at the end makes the loop move two
    ''' bytes per pass. Example: longueur_envoi_octet = 5 sends bytes 0 and 1, then 2 and 3, then 4
    ''' and 5.
    ''' </summary>
    Private Sub envoi_firmware_Click(sender As Object, e As EventArgs) Handles envoi_firmware.Click

        Dim valeur As Byte = 0


        If Me.com.Text = "" Then
            MessageBox.Show("Veuillez choisir un port. Si le REGULMASTER II n'est pas raccordé au PC, Veuillez quitter le programme, connecter le REGULMASTER II au pc via le l'adaptateur usb serie, et redemarrer le programme.")
            Exit Sub
        Else
            SerialPort1.PortName = Me.com.Text
        End If
        Try
            SerialPort1.Open()
        Catch ex As Exception
            MessageBox.Show("echec. choisissez le port adapté à l'adaptateur usb et connectez le REGULMASTER II au PC")
            Exit Sub
        End Try
        SerialPort1.ReadTimeout = 5000




        ' Reads only the bytes already waiting. valeur ends as the last byte drained, or stays 0
        ' if nothing was waiting.
        While SerialPort1.BytesToRead > 0
            Try
                valeur = SerialPort1.ReadByte
                latitudelist1.Items.Add(valeur)
            Catch ex As Exception
                MessageBox.Show("echec. choisissez le port adapté à l'adaptateur usb et connectez le REGULMASTER II au PC")
                SerialPort1.Close()
            End Try
        End While

        time = 0

        ' "r" is written only when that last drained byte is 103.
        If valeur = 103 Then

            Threading.Thread.Sleep(20)

            SerialPort1.Write("r")
            MessageBox.Show("connexion ok")

        End If
        SerialPort1.ReadTimeout = 2000

        ' The bar's maximum is the last index, matching the i values shown.
        ProgressBar3.Maximum = longueur_envoi_octet

        For i = 0 To longueur_envoi_octet
            pts_tot.Text = i
            ProgressBar3.Value = i
            valeur = 0

            ' Loops until byte 121 arrives. Every byte read, including 121, is listed in
            ' latitudelist1.
            While valeur <> 121
                Try
                    valeur = SerialPort1.ReadByte
                    latitudelist1.Items.Add(valeur)
                Catch ex As Exception
                    MessageBox.Show("echec1. choisissez le port adapté à l'adaptateur usb et connectez le REGULMASTER II au PC")
                    MessageBox.Show(ex.Message)
                    SerialPort1.Close()
                    Exit Sub
                End Try
            End While

            If valeur = 121 Then

                distancelist.Items.Add(envoi_octets(i))
                SerialPort1.Write(envoi_octets, i, 1)

            End If
            ' An odd-sized file ends here, after its last byte.
            If i = longueur_envoi_octet Then Exit For

            valeur = 0

            While valeur <> 120
                Try
                    valeur = SerialPort1.ReadByte
                Catch ex As Exception
                    MessageBox.Show("echec2. choisissez le port adapté à l'adaptateur usb et connectez le REGULMASTER II au PC")
                    MessageBox.Show(ex.Message)
                    SerialPort1.Close()
                    Exit Sub
                End Try
            End While

            If valeur = 120 Then

                distancelist.Items.Add(envoi_octets(i + 1))
                SerialPort1.Write(envoi_octets, i + 1, 1)
            End If

            ' Together with the For step, this advances i by two per pass, one for each byte sent.
            i = i + 1
        Next


        MessageBox.Show("transmission ok")
        SerialPort1.Close()

    End Sub

    Private Sub carte2_Load(sender As Object, e As EventArgs) Handles carte2.Load

    End Sub

    Private Sub Label31_Click(sender As Object, e As EventArgs) Handles Label31.Click

    End Sub

    Private Sub SplitContainer1_Paint(sender As Object, e As PaintEventArgs) Handles SplitContainer1.Paint

    End Sub

    Private Sub dist_minimale_TextChanged(sender As Object, e As EventArgs) Handles dist_minimale.TextChanged

    End Sub

    ''' <summary>
    ''' The connect button appears once a port has been chosen.
    ''' </summary>
    Private Sub com_SelectedIndexChanged(sender As Object, e As EventArgs) Handles com.SelectedIndexChanged
        connect.Visible = True
    End Sub

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base Dispose is called in Finally, so it still runs if disposing the components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
