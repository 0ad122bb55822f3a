' Loads route points and speed-average tables from text files into per-zone tables, and exchanges
' them with a timing device over a serial port. Every table is indexed first by a zone number,
' taken from numeroZR, and then by a point or entry index. num_chang1_tab holds the last point
' index of each zone, and the send and receive loops run up to it. Distances are stored scaled by
' 1000, averages by 100 and coordinates in decimal degrees, and each point's type code travels in
' the top two bits of its 32-bit distance. Receiving fills every zone but then shows only the zone
' selected in numeroZR, with each coordinate also shown as degrees, minutes and seconds.
Imports System.IO
Imports System.IO.Ports
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports System.Text
Partial Public Class form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sentinel exchanged in place of a coordinate scaled by 10^7. Real longitudes reach at most
    ''' 1,800,000,000 in that scale, so the sentinel cannot clash with one.
    ''' </summary>
    Private Const COORD_INVALID As Integer = 2000000000


    ''' <summary>
    ''' Reads a comma-separated route file into the zone selected in numeroZR, fills the display
    ''' lists and stores coordinates, distances, type codes and packed distances for that zone.
    ''' </summary>
    Private Sub ouvrir_combine_Click(sender As Object, e As EventArgs) Handles ouvrir_combine.Click

        Dim donnees() As String
        Dim num_point_c = 0
        Dim point_tot_20 = 0

        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "Fichier texte (*.txt)|*.txt"

        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            Try
                Using sr As StreamReader = New StreamReader(OpenFileDialog1.FileName)

                    latitudelist1.Items.Clear()
                    longitudelist1.Items.Clear()

                    latitudelist2.Items.Clear()
                    longitudelist2.Items.Clear()

                    latitudelist3.Items.Clear()
                    longitudelist3.Items.Clear()

                    distancelist.Items.Clear()
                    num_point.Items.Clear()
                    type_pt.Items.Clear()

                    ' The first 300 slots of the current zone are zeroed, so points from an
                    ' earlier, longer file do not linger past the new ones.
                    For point_tot_20 = 0 To 299
                        latitude_tab(numeroZR.Value, point_tot_20) = 0
                        longitude_tab(numeroZR.Value, point_tot_20) = 0
                        distance_gps_tab(numeroZR.Value, point_tot_20) = 0
                        distance_gps_brut_tab(numeroZR.Value, point_tot_20) = 0
                        type_pt_tab(numeroZR.Value, point_tot_20) = 0
                    Next

                    Dim ligne As String
                    Do
                        ligne = sr.ReadLine

                        ' Blank lines and lines with fewer than three fields are skipped without
                        ' being counted, so point numbers follow the accepted lines only.
                        If ligne Is Nothing Then Exit Do
                        ligne = ligne.Trim()
                        If ligne = "" Then Continue Do
                        donnees = ligne.Split(","c)
                        If donnees.Length < 3 Then Continue Do

                        ' Field order is longitude, latitude, distance, then an optional type
                        ' label. A missing or empty label becomes AUTO.
                        Dim lonText As String = donnees(0).Trim()
                        Dim latText As String = donnees(1).Trim()
                        Dim distText As String = donnees(2).Trim()

                        Dim typeLib As String = "AUTO"
                        If donnees.Length >= 4 Then
                            typeLib = donnees(3).Trim().ToUpper()
                            If typeLib = "" Then typeLib = "AUTO"
                        End If

                        ' Dots become commas before every display and Convert call, so the parsing
                        ' relies on a culture whose decimal separator is a comma.
                        latitudelist1.Items.Add(Replace(latText, ".", ","))
                        longitudelist1.Items.Add(Replace(lonText, ".", ","))
                        distancelist.Items.Add(Replace(distText, ".", ","))
                        type_pt.Items.Add(typeLib)

                        num_point.Items.Add(num_point_c + 1)

                        latitudedec.Text = Replace(latText, ".", ",")
                        longitudedec.Text = Replace(lonText, ".", ",")
                        distgps.Text = Replace(distText, ".", ",")

                        ' Degrees, minutes and seconds are derived through the text boxes. For
                        ' 45.5125, the floor gives 45 degrees, 0.5125 × 60 gives 30.75 minutes,
                        ' the whole minutes are 30, and 0.75 × 60 gives 45 seconds.
                        latitudedeg.Text = Math.Floor(Convert.ToDecimal(latitudedec.Text)).ToString()
                        longitudedeg.Text = Math.Floor(Convert.ToDecimal(longitudedec.Text)).ToString()

                        latitudeminutedec.Text = ((Convert.ToDecimal(latitudedec.Text) - Convert.ToDecimal(latitudedeg.Text)) * 60).ToString()
                        longitudeminutedec.Text = ((Convert.ToDecimal(longitudedec.Text) - Convert.ToDecimal(longitudedeg.Text)) * 60).ToString()

                        latitudeminute.Text = Math.Floor(Convert.ToDecimal(latitudeminutedec.Text)).ToString()
                        longitudeminute.Text = Math.Floor(Convert.ToDecimal(longitudeminutedec.Text)).ToString()

                        latitudeseconde.Text = ((Convert.ToDecimal(latitudeminutedec.Text) - Convert.ToDecimal(latitudeminute.Text)) * 60).ToString()
                        longitudeseconde.Text = ((Convert.ToDecimal(longitudeminutedec.Text) - Convert.ToDecimal(longitudeminute.Text)) * 60).ToString()

                        latitudelist2.Items.Add(latitudedeg.Text + "' " + latitudeminute.Text + "' " + latitudeseconde.Text + "'")
                        longitudelist2.Items.Add(longitudedeg.Text + "' " + longitudeminute.Text + "' " + longitudeseconde.Text + "'")

                        latitudelist3.Items.Add(latitudedeg.Text + "' " + latitudeminutedec.Text)
                        longitudelist3.Items.Add(longitudedeg.Text + "' " + longitudeminutedec.Text)

                        latitude_tab(numeroZR.Value, num_point_c) = Convert.ToDouble(Replace(latText, ".", ","))
                        longitude_tab(numeroZR.Value, num_point_c) = Convert.ToDouble(Replace(lonText, ".", ","))
                        ' The distance is scaled by 1000 and stored as a Long, so "12.345" becomes
                        ' 12345.
                        distance_gps_tab(numeroZR.Value, num_point_c) = 1000 * Convert.ToDouble(Replace(distText, ".", ","))
                        type_pt_tab(numeroZR.Value, num_point_c) = CodeTypeDepuisLibelle(typeLib)

                        ' The type code is ORed into bits 30–31 of the distance, so distance 12345
                        ' with code 2 gives &H80003039. A code outside 0–3 leaves the packed value
                        ' at the zero set before the loop.
                        Select Case type_pt_tab(numeroZR.Value, num_point_c)
                            Case 0
                                distance_gps_brut_tab(numeroZR.Value, num_point_c) = CType(distance_gps_tab(numeroZR.Value, num_point_c), UInteger)

                            Case 1
                                distance_gps_brut_tab(numeroZR.Value, num_point_c) = CType(distance_gps_tab(numeroZR.Value, num_point_c), UInteger) Or (&H40000000UI)

                            Case 2
                                distance_gps_brut_tab(numeroZR.Value, num_point_c) = CType(distance_gps_tab(numeroZR.Value, num_point_c), UInteger) Or (&H80000000UI)

                            Case 3
                                distance_gps_brut_tab(numeroZR.Value, num_point_c) = CType(distance_gps_tab(numeroZR.Value, num_point_c), UInteger) Or (&HC0000000UI)

                        End Select

                        ' num_point_c counts accepted lines and is also the next index to fill.
                        num_point_c += 1

                    Loop Until ligne Is Nothing

                End Using

                ' The per-zone point count that the device sends in lire_Click is a single byte,
                ' so a zone above 255 points triggers this warning.
                If num_point_c > 255 Then
                    MessageBox.Show("Attention vous avez plus de 255 points, envoi distances uniquement!")
                End If

            Catch Ex As Exception
                ' Let the user know what went wrong.
                MessageBox.Show("echec.")
                MessageBox.Show(Ex.Message)
            End Try
            ' This runs even after a parse error, so the count reflects the points fully read
            ' before the failure.
            num_chang1 = num_point_c - 1
            num_chang1max = num_chang1
            num_chang1_tab(numeroZR.Value) = num_chang1max

            Label13.Text = (num_chang1 + 1).ToString
            pts_tot.Text = (num_chang1 + 1).ToString

            point_tot = num_chang1 + 1
        End If

    End Sub
    ''' <summary>
    ''' Reads exactly nb bytes, one at a time. ReadByte blocks for up to ReadTimeout and then throws
    ''' TimeoutException, and an end-of-stream -1 is turned into the same exception so callers
    ''' handle both cases in one Catch.
    ''' </summary>
    Private Function LireOctetsExactement(sp As SerialPort, nb As Integer) As Byte()
        Dim buffer(nb - 1) As Byte
        For idx As Integer = 0 To nb - 1
            Dim val As Integer = sp.ReadByte()  ' bloque jusqu'à 1 octet (sinon exception TimeoutException)
            If val < 0 Then Throw New TimeoutException()
            buffer(idx) = CByte(val)
        Next
        Return buffer
    End Function

    ''' <summary>
    ''' NaN is the only invalid marker, set in lire_Click when the sentinel arrives.
    ''' </summary>
    Private Function CoordValide(val As Double) As Boolean
        Return Not Double.IsNaN(val)
    End Function

    ''' <summary>
    ''' Scales degrees by 10^7 into a signed 32-bit value, for example 45.5125 becomes 455125000,
    ''' with CInt rounding halves to even. NaN maps to COORD_INVALID.
    ''' </summary>
    Private Function CoordDoubleVersInt32(val As Double) As Integer
        If Double.IsNaN(val) Then
            Return COORD_INVALID
        Else
            Return CInt(val * 10000000.0R)
        End If
    End Function

    ''' <summary>
    ''' Keeps the lower 30 bits, so &amp;H80003039 gives 12345.
    ''' </summary>
    Private Function DecodeDistanceGps(valeur As UInteger) As UInteger
        Return valeur And &H3FFFFFFFUI
    End Function

    ''' <summary>
    ''' Shifts the top two bits down, so &amp;H80003039 gives 2, which LibelleTypePointDepuisCode
    ''' shows as PK.
    ''' </summary>
    Private Function DecodeTypePoint(valeur As UInteger) As Integer
        Return CInt((valeur And &HC0000000UI) >> 30)
    End Function

    Private Function LibelleTypePointDepuisCode(code As Integer) As String
        Select Case code
            Case 0 : Return "AUTO"
            Case 1 : Return "CP"
            Case 2 : Return "PK"
            Case 3 : Return "CH"
            Case Else : Return "?"
        End Select
    End Function


    ''' <summary>
    ''' Receives every zone from the device, then rebuilds the lists for the selected zone. The
    ''' exchange sends "rcp" and expects "rcpcord" before "ok". It then reads 60 count bytes, then
    ''' 8-byte coordinate records for all zones, then 4-byte distance records for all zones.
    ''' </summary>
    Private Sub lire_Click(sender As Object, e As EventArgs) Handles lire.Click
        Dim read_byte As Byte

        Dim read_byte_tab(61) As Byte

        Dim lat_int As Integer
        Dim long_int As Integer
        Dim msg As String

        Dim distance_gps_brut As UInteger
        GroupBox3.Visible = True
        Label19.Visible = True
        Label19.Text = "RECEPTION DEPUIS REGULMASTER"

        Try
            SerialPort1.Open()
            SerialPort1.Write("rcp")


            ' The 50000 ms timeout covers ReadTo and every later ReadByte. ReadTo returns the text
            ' before "ok" and consumes the "ok" itself.
            SerialPort1.ReadTimeout = 50000
            msg = SerialPort1.ReadTo("ok")
            If msg = "rcpcord" Then
                ' Byte k (1–60) is zone k's point count, and num_chang1_tab gets count − 1. Byte
                ' minus Integer yields an Integer, so a count of 0 becomes -1 instead of wrapping.
                For perc_byte As Byte = 1 To 60
                    read_byte = CByte(SerialPort1.ReadByte())
                    read_byte_tab(perc_byte) = read_byte
                    num_chang1_tab(perc_byte) = read_byte - 1
                Next

                ' All coordinates for zones 1–60 arrive before any distance, so the two passes
                ' must keep this order and use the same per-zone counts from read_byte_tab.
                For j = 1 To 60
                    ProgressBar2.Maximum = 256
                    For i = 0 To (read_byte_tab(j) - 1)
                        ProgressBar1.Value = j
                        Label10.Text = j.ToString
                        Dim raw() As Byte = LireOctetsExactement(SerialPort1, 8)
                        Label22.Text = raw(0).ToString
                        Label23.Text = raw(1).ToString
                        Label24.Text = raw(2).ToString
                        Label25.Text = raw(3).ToString
                        ' Each 8-byte record is latitude then longitude, as little-endian Int32
                        ' values in degrees × 10^7, so 455125000 gives 45.5125.
                        lat_int = BitConverter.ToInt32(raw, 0)
                        long_int = BitConverter.ToInt32(raw, 4)
                        ' If either half is the sentinel, both coordinates of that point become
                        ' NaN.
                        If lat_int = COORD_INVALID OrElse long_int = COORD_INVALID Then
                            latitude_tab(j, i) = Double.NaN
                            longitude_tab(j, i) = Double.NaN
                        Else
                            latitude_tab(j, i) = lat_int / 10000000.0R
                            longitude_tab(j, i) = long_int / 10000000.0R
                        End If
                    Next
                Next

                For j = 1 To 60
                    ProgressBar2.Maximum = 255
                    For i = 0 To (read_byte_tab(j) - 1)
                        ProgressBar1.Value = j
                        ProgressBar2.Value = i
                        Label10.Text = j.ToString
                        Dim raw() As Byte = LireOctetsExactement(SerialPort1, 4)
                        Label22.Text = raw(0).ToString
                        Label23.Text = raw(1).ToString
                        Label24.Text = raw(2).ToString
                        Label25.Text = raw(3).ToString
                        ' The raw value is kept, and the type code and the 30-bit distance are
                        ' unpacked from the same four bytes.
                        distance_gps_brut = BitConverter.ToUInt32(raw, 0)
                        distance_gps_brut_tab(j, i) = distance_gps_brut
                        type_pt_tab(j, i) = CByte(DecodeTypePoint(distance_gps_brut))
                        distance_gps_tab(j, i) = DecodeDistanceGps(distance_gps_brut)
                    Next
                Next
            Else
                MessageBox.Show("echec.")
                SerialPort1.Close()
                GroupBox3.Visible = False
                Exit Sub
            End If
        Catch ex As TimeoutException
            MessageBox.Show("echec. choisissez le port adapté à l'adaptateur usb et connectez le REGULMASTER II au PC")
            SerialPort1.Close()
            GroupBox3.Visible = False
            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Erreur de lecture : " + ex.Message)
            SerialPort1.Close()
            GroupBox3.Visible = False
            Exit Sub
        End Try

        ' Reached only after a full read. The display is rebuilt from scratch for the
        ' zone in numeroZR, while the tables keep all 60 zones.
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

        Dim max_i As Integer
        max_i = num_chang1_tab(numeroZR.Value)

        ' Averages are not part of this exchange, so this shows the averages table already in
        ' memory for the zone. Dividing by 100 and 1000 undoes the scaling in Button5_Click, and
        ' the loop stops at the first zero distance.
        For i = 0 To num_moy_tab(numeroZR.Value)
            If distance_tab(numeroZR.Value, i) = 0 Then
                Exit For
            End If
            liste_moy.Items.Add(Convert.ToString(moyenne_tab(numeroZR.Value, i) / 100))
            liste_dist.Items.Add(Convert.ToString(distance_tab(numeroZR.Value, i) / 1000))
            num_chang = i
            Label8.Text = num_chang.ToString
        Next

        For i = 0 To max_i
            distgps.Text = (distance_gps_tab(numeroZR.Value, i) / 1000.0R).ToString()
            type_pt.Items.Add(LibelleTypePointDepuisCode(type_pt_tab(numeroZR.Value, i)))

            ' Invalid points still get an INVALIDE row in every list, so row positions stay
            ' aligned across the lists and num_point.
            If Not CoordValide(latitude_tab(numeroZR.Value, i)) OrElse
               Not CoordValide(longitude_tab(numeroZR.Value, i)) Then

                latitudelist1.Items.Add("INVALIDE")
                longitudelist1.Items.Add("INVALIDE")
                latitudelist2.Items.Add("INVALIDE")
                longitudelist2.Items.Add("INVALIDE")
                latitudelist3.Items.Add("INVALIDE")
                longitudelist3.Items.Add("INVALIDE")
                distancelist.Items.Add(distgps.Text)
                num_point.Items.Add(i + 1)

                num_chang1 = i
                Label13.Text = (i + 1).ToString
                pts_tot.Text = (num_chang1 + 1).ToString
                Continue For
            End If

            Dim lat As Double = latitude_tab(numeroZR.Value, i)
            Dim lon As Double = longitude_tab(numeroZR.Value, i)

            latitudedec.Text = lat.ToString()
            longitudedec.Text = lon.ToString()

            ' Conversion works on the absolute value and the sign is prefixed afterwards. For
            ' example, -1.25 gives 1 degree, 15 minutes and 0 seconds, shown as "-1' 15' 0'".
            Dim latValA As Double = Math.Abs(lat)
            Dim lonValA As Double = Math.Abs(lon)

            Dim latDegInt As Integer = CInt(Math.Floor(latValA))
            Dim lonDegInt As Integer = CInt(Math.Floor(lonValA))

            Dim latMinDec As Double = (latValA - latDegInt) * 60.0R
            Dim lonMinDec As Double = (lonValA - lonDegInt) * 60.0R

            Dim latMinInt As Integer = CInt(Math.Floor(latMinDec))
            Dim lonMinInt As Integer = CInt(Math.Floor(lonMinDec))

            Dim latSec As Double = (latMinDec - latMinInt) * 60.0R
            Dim lonSec As Double = (lonMinDec - lonMinInt) * 60.0R

            latitudedeg.Text = latDegInt.ToString()
            longitudedeg.Text = lonDegInt.ToString()

            latitudeminutedec.Text = latMinDec.ToString()
            longitudeminutedec.Text = lonMinDec.ToString()

            latitudeseconde.Text = latSec.ToString()
            longitudeseconde.Text = lonSec.ToString()

            Dim latSigne As String = If(lat < 0, "-", "")
            Dim lonSigne As String = If(lon < 0, "-", "")

            latitudelist1.Items.Add(lat.ToString())
            longitudelist1.Items.Add(lon.ToString())

            latitudelist2.Items.Add(latSigne & latDegInt & "' " & latMinInt & "' " & latSec & "'")
            longitudelist2.Items.Add(lonSigne & lonDegInt & "' " & lonMinInt & "' " & lonSec & "'")

            latitudelist3.Items.Add(latSigne & latDegInt & "' " & latMinDec)
            longitudelist3.Items.Add(lonSigne & lonDegInt & "' " & lonMinDec)

            distancelist.Items.Add(distgps.Text)
            num_point.Items.Add(i + 1)

            num_chang1 = i
            Label13.Text = (i + 1).ToString
            pts_tot.Text = (num_chang1 + 1).ToString
        Next

        GroupBox3.Visible = False
        MessageBox.Show("Transmission effectuée")

        SerialPort1.Close()

        ' After a receive the three send buttons are hidden and GroupBox4 is shown.
        envoi.Visible = False
        envoi_moy.Visible = False
        envoi_dist.Visible = False
        GroupBox4.Visible = True

    End Sub

    ''' <summary>
    ''' Reads a file holding one distance per line into the zone in numeroZR, with coordinates set
    ''' to zero. Only distance_gps_tab receives distances here, and that table is what envoi_dist
    ''' sends.
    ''' </summary>
    Private Sub fichier_dist_seul_Click(sender As Object, e As EventArgs) Handles fichier_dist_seul.Click

        Dim num_point_nouveau = 0

        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            Try
                Using sr As StreamReader = New StreamReader(OpenFileDialog1.FileName)

                    distancelist.Items.Clear()

                    latitudelist1.Items.Clear()
                    longitudelist1.Items.Clear()

                    latitudelist2.Items.Clear()
                    longitudelist2.Items.Clear()

                    latitudelist3.Items.Clear()
                    longitudelist3.Items.Clear()

                    Dim msg As String
                    Do
                        msg = sr.ReadLine


                        If msg Is Nothing Then
                            Exit Do
                        Else
                            ' The whole line is taken as the distance. A non-numeric line throws in
                            ' Convert.ToSingle, and the load ends through the Catch with the points
                            ' read so far.
                            msg = Replace(msg, ".", ",")
                            distancelist.Items.Add(msg)

                            latitudelist1.Items.Add("0")
                            longitudelist1.Items.Add("0")

                            distgps.Text = msg

                            latitudedec.Text = "0"
                            longitudedec.Text = "0"
                            latitudedeg.Text = "0"
                            longitudedeg.Text = "0"
                            latitudeminutedec.Text = "0"
                            longitudeminutedec.Text = "0"
                            latitudeminute.Text = "0"
                            longitudeminute.Text = "0"
                            latitudeseconde.Text = "0"
                            longitudeseconde.Text = "0"

                            latitudelist2.Items.Add("0")
                            longitudelist2.Items.Add("0")

                            latitudelist3.Items.Add("0")
                            longitudelist3.Items.Add("0")

                            latitude_tab(numeroZR.Value, num_point_nouveau) = 0
                            longitude_tab(numeroZR.Value, num_point_nouveau) = 0
                            ' The value is parsed as a Single and then scaled, so "12.5" becomes
                            ' 12500. A Single holds about seven significant digits.
                            distance_gps_tab(numeroZR.Value, num_point_nouveau) = 1000 * Convert.ToSingle(distgps.Text)

                            num_point_nouveau = num_point_nouveau + 1
                        End If
                    Loop Until msg Is Nothing
                    ' Both warnings can appear for the same file once it passes 299 points.
                    If num_point_nouveau > 254 Then
                        MessageBox.Show("Attention vous avez plus de 254 points, envoi distances uniquement!")
                    End If
                    If num_point_nouveau > 299 Then
                        MessageBox.Show("Attention vous avez plus de 300 points, reduisez leur nombre!")
                    End If
                End Using
            Catch Ex As Exception
                ' Let the user know what went wrong.
                MessageBox.Show("echec.")
                MessageBox.Show(Ex.Message)
            End Try
            num_chang1 = distancelist.Items.Count - 1
            num_chang1max = num_chang1
            num_chang1_tab(numeroZR.Value) = num_chang1max
            Label13.Text = (num_chang1 + 1)
            pts_tot.Text = (num_chang1 + 1)
        End If

    End Sub

    ''' <summary>
    ''' Sends distances for zones 1–20. It writes "dis" and expects "envdist" before "ok", then
    ''' pauses 1.5 s. Each point goes out as 4 bytes and must be echoed back, "suiv" follows each
    ''' zone, and "fini" closes the exchange.
    ''' </summary>
    Private Sub envoi_dist_Click(sender As Object, e As EventArgs) Handles envoi_dist.Click
        Dim transmis As Boolean = False

        GroupBox3.Visible = True
        Label19.Visible = True
        Label19.Text = "ENVOI VERS REGULMASTER"
        ProgressBar2.Maximum = 20

        Try
            SerialPort1.Open()
            SerialPort1.Write("dis")
            time = 0

            SerialPort1.ReadTimeout = 50000
            Dim msg = SerialPort1.ReadTo("ok")
            ' Any other reply skips the transfer loops, shows echec and goes on to the steps at FIN.
            If msg = "envdist" Then

                Threading.Thread.Sleep(1500)

                For j = 1 To 20
                    ProgressBar2.Maximum = Math.Max(num_chang1_tab(j), 0)
                    ' The loop runs to num_chang1_tab(j) inclusive, so a zone holding -1 sends no
                    ' points but is still followed by "suiv".
                    For i = 0 To num_chang1_tab(j)
                        ProgressBar1.Value = j
                        ProgressBar2.Value = i
                        Label10.Text = j.ToString
                        Label11.Text = (i + 1).ToString
                        ' The rounded distance goes out as a little-endian UInt32, so 12345 is
                        ' sent as bytes 57, 48, 0, 0. A negative value makes Convert.ToUInt32
                        ' throw OverflowException, which the general Catch reports.
                        Dim valeur_envoyee As UInteger = Convert.ToUInt32(Math.Round(distance_gps_tab(j, i)))
                        Dim bytes_envoyes() As Byte = BitConverter.GetBytes(valeur_envoyee)
                        SerialPort1.Write(bytes_envoyes, 0, 4)
                        ' The device echoes each 4-byte value. A mismatch in any byte shows echec
                        ' and jumps to FIN, which still writes "fini" so the device is told the
                        ' exchange is over.
                        Dim lu() As Byte = LireOctetsExactement(SerialPort1, 4)
                        Label22.Text = bytes_envoyes(0).ToString
                        Label23.Text = bytes_envoyes(1).ToString
                        Label24.Text = bytes_envoyes(2).ToString
                        Label25.Text = bytes_envoyes(3).ToString
                        If lu(0) <> bytes_envoyes(0) OrElse
                           lu(1) <> bytes_envoyes(1) OrElse
                           lu(2) <> bytes_envoyes(2) OrElse
                           lu(3) <> bytes_envoyes(3) Then
                            MessageBox.Show("echec.")
                            GoTo FIN
                        End If
                    Next
                    ' "suiv" moves the device on to the next zone, followed by a 50 ms pause
                    ' before the next zone's first value.
                    SerialPort1.Write("suiv")
                    Threading.Thread.Sleep(50)
                Next
                transmis = True
            Else
                MessageBox.Show("echec.")
            End If
        Catch ex As TimeoutException
            MessageBox.Show("echec. choisissez le port adapté à l'adaptateur usb et connectez le REGULMASTER II au PC")
            SerialPort1.Close()
            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Erreur d'envoi : " + ex.Message)
            SerialPort1.Close()
            Exit Sub
        End Try
FIN:
        ' Reached after the loops finish, after an echo mismatch, or after an unexpected reply.
        ' Both Catch branches exit before this point, so "fini" is not sent after an exception.
        ' Only a finished transfer is reported as done and hides the send buttons.
        Threading.Thread.Sleep(1000)
        SerialPort1.Write("fini")
        GroupBox3.Visible = False
        If Not transmis Then
            SerialPort1.Close()
            Exit Sub
        End If
        MessageBox.Show("Transmission effectuée")

        SerialPort1.Close()
        envoi.Visible = False
        envoi_moy.Visible = False
        envoi_dist.Visible = False
        GroupBox4.Visible = True

    End Sub

    ''' <summary>
    ''' Loads an averages file with lines of the form "distance/average" into the zone in numeroZR,
    ''' filling the display lists and both tables, then zeroing the rest of the zone's 70 entries.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim donnees() As String
        ' A Byte index makes the 257th line overflow with an OverflowException, which the Catch
        ' reports.
        Dim num_point_nouveau As Byte

        num_point_nouveau = 0
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "Fichier texte (*.txt)|*.txt"

        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            Try
                Using sr As StreamReader = New StreamReader(OpenFileDialog1.FileName)

                    liste_moy.Items.Clear()
                    liste_dist.Items.Clear()
                    Dim msg As String
                    Do
                        msg = sr.ReadLine
                        If msg Is Nothing Then
                            Exit Do
                        Else
                            ' Field 0 is the distance and field 1 is the average, so "12.5/49.8"
                            ' stores 12500 and 4980. A line without "/" has no field 1 and throws
                            ' IndexOutOfRangeException, ending the load through the Catch.
                            donnees = msg.Split("/"c)
                            donnees(0) = Replace(donnees(0), ".", ",")
                            donnees(1) = Replace(donnees(1), ".", ",")
                            liste_moy.Items.Add(donnees(1))
                            liste_dist.Items.Add(donnees(0))
                            moyenne_text.Text = donnees(1)
                            distance_text.Text = donnees(0)
                            distance_tab(numeroZR.Value, num_point_nouveau) = 1000 * Convert.ToSingle(distance_text.Text)
                            moyenne_tab(numeroZR.Value, num_point_nouveau) = 100 * Convert.ToSingle(moyenne_text.Text)
                            num_point_nouveau = num_point_nouveau + 1
                        End If
                    Loop Until msg Is Nothing
                    ' Entries from the last line read up to index 69 are zeroed, so the zero-distance
                    ' stop in lire_Click finds the end of the list. With 70 or more lines this loop
                    ' does not run.
                    For i = num_point_nouveau To 69
                        distance_tab(numeroZR.Value, i) = 0
                        moyenne_tab(numeroZR.Value, i) = 0
                    Next
                    If num_point_nouveau > 69 Then
                        MessageBox.Show("Attention vous avez atteint la limite de 70 moyennes recharger le fichier avec moins de moyennes")
                    End If

                End Using
            Catch Ex As Exception
                ' Let the user know what went wrong.
                MessageBox.Show("echec.")
                MessageBox.Show(Ex.Message)
            End Try
            ' As in the other loaders, the count comes from the list, so it matches the lines
            ' added before any error.
            num_chang1 = liste_dist.Items.Count - 1
            num_chang1max = num_chang1
            num_moy_tab(numeroZR.Value) = num_chang1max
            Label27.Text = num_chang1 + 1
        End If
    End Sub
End Class
