' Stand-in for the REGULMASTER II device, which cannot be had here. It serves the serial protocol
' that DRATETIA speaks, on one end of a virtual serial pair, and keeps what it is sent: zones of
' distances and coordinates, and the distance/average tables, so that a later read ("rcp") gives
' back the zones that were sent. With --bootloader it starts as a device in its boot loader:
' it announces "g" until it is sent "r", then asks for the firmware two bytes at a time ("y" for
' an even byte, "x" for an odd one), prints the image it got in hex and goes on as the device.
' Usage: mono RegulMaster.exe PORT [--bootloader]
Imports System.IO.Ports
Imports System.Text

Module RegulMaster
    Const NB_ZONES As Integer = 60
    ' Sent in place of the coordinates of a point that has a distance but no coordinates.
    Const COORD_INVALID As Integer = 2000000000

    ' Per zone 1 to 60, the records as they were sent: 4-byte distances (type code in the top two
    ' bits), 8-byte coordinates (latitude then longitude, degrees x 10^7), 4-byte floats.
    ReadOnly distances(NB_ZONES), coordonnees(NB_ZONES), moy_distances(NB_ZONES), moyennes(NB_ZONES) As List(Of Byte())
    Dim port As SerialPort

    Sub Main(args As String())
        For Each table In {distances, coordonnees, moy_distances, moyennes}
            For z = 0 To NB_ZONES
                table(z) = New List(Of Byte())
            Next
        Next
        port = New SerialPort(args(0), 115200)
        port.Open()
        If args.Contains("--bootloader") Then Bootloader()

        Dim commande As String = ""
        Do
            port.ReadTimeout = SerialPort.InfiniteTimeout
            commande = Right(commande & ChrW(port.ReadByte()), 8)
            If commande.EndsWith("aok") Then
                port.Write("connexionok")
            ElseIf commande.EndsWith("env0") Then
                port.Write("envdonnok")
                If RecevoirZones(4, distances, "cord") Then RecevoirZones(8, coordonnees, "fini")
            ElseIf commande.EndsWith("dis") Then
                port.Write("envdistok")
                RecevoirZones(4, distances, "fini")
            ElseIf commande.EndsWith("moy") Then
                port.Write("envmoydok")
                If RecevoirZones(4, moy_distances, "moye") Then RecevoirZones(4, moyennes, "fini")
            ElseIf commande.EndsWith("rcp") Then
                EnvoyerZones()
            Else
                Continue Do
            End If
            commande = ""
        Loop
    End Sub

    ''' <summary>
    ''' Reads records of the given size into zones 1, 2, ..., echoing each one. A record starting
    ''' with "suiv" closes the zone, whose records then replace the kept ones. Returns True on the
    ''' end marker, False on "fini" before it (the sender gave up); a zone left open is dropped.
    ''' </summary>
    Function RecevoirZones(taille As Integer, table As List(Of Byte())(), fin As String) As Boolean
        Dim zone = 1
        Dim recus As New List(Of Byte())
        Do
            Dim enregistrement(taille - 1) As Byte
            For k = 0 To taille - 1
                enregistrement(k) = CByte(port.ReadByte())
            Next
            Dim texte = Encoding.ASCII.GetString(enregistrement)
            If texte.StartsWith(fin) Then Return True
            If texte.StartsWith("fini") Then Return False
            If texte.StartsWith("suiv") Then
                If zone <= NB_ZONES Then table(zone) = recus
                recus = New List(Of Byte())
                zone += 1
            Else
                recus.Add(enregistrement)
                port.Write(enregistrement, 0, taille)
            End If
        Loop
    End Function

    ''' <summary>
    ''' Answers "rcp": "rcpcordok", one count byte per zone (its number of distances), then the
    ''' coordinates of every zone, then the distances of every zone.
    ''' </summary>
    Sub EnvoyerZones()
        Dim invalide = BitConverter.GetBytes(COORD_INVALID).Concat(BitConverter.GetBytes(COORD_INVALID)).ToArray()
        Dim sortie As New List(Of Byte)(Encoding.ASCII.GetBytes("rcpcordok"))
        For z = 1 To NB_ZONES
            sortie.Add(CByte(Math.Min(distances(z).Count, 255)))
        Next
        For z = 1 To NB_ZONES
            For i = 0 To Math.Min(distances(z).Count, 255) - 1
                sortie.AddRange(If(i < coordonnees(z).Count, coordonnees(z)(i), invalide))
            Next
        Next
        For z = 1 To NB_ZONES
            For Each d In distances(z).Take(255)
                sortie.AddRange(d)
            Next
        Next
        port.Write(sortie.ToArray(), 0, sortie.Count)
    End Sub

    Sub Bootloader()
        port.ReadTimeout = 200
        Do
            port.Write("g")
            Try
                If port.ReadByte() = AscW("r"c) Then Exit Do
            Catch ex As TimeoutException
            End Try
        Loop
        ' The first byte may wait for the user to close the "connexion ok" message; after that a
        ' pause of 3 s ends the image.
        Dim image As New List(Of Byte)
        port.ReadTimeout = SerialPort.InfiniteTimeout
        Do
            port.Write(New Byte() {If(image.Count Mod 2 = 0, 121, 120)}, 0, 1)
            Try
                image.Add(CByte(port.ReadByte()))
            Catch ex As TimeoutException
                Exit Do
            End Try
            port.ReadTimeout = 3000
        Loop
        Console.WriteLine("firmware " & BitConverter.ToString(image.ToArray()).Replace("-", ""))
    End Sub
End Module
