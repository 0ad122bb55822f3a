' Main window of the setup tool, holding all state in form-level fields shared by its handlers:
' per-row average and distance tables, GPS point grids indexed by row and point, and byte buffers
' for a serial link. On load it fills the port combo box with the port names captured when the
' form was built, and hides the controls not needed at start. The average and distance lists are
' kept on the same row: selecting in either one selects the same index in the other and copies
' both values into the edit boxes. The coordinate-format radio buttons record the chosen format
' and show only the matching input boxes and lists.
Imports System.Threading.Thread
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class form1
    Inherits System.Windows.Forms.Form

    'compteur de court-circuit 1er niveau (de 0 à 60 lignes)
    Dim num_chang As Integer = -1
    'compteur de court-circuit 2eme niveau (de 0 à 70 sous-lignes)
    Dim num_chang1 As Integer = -1

    'compteur de moyenne max
    Dim num_chang1max As Integer

    'variables d'effacement volontaire (on en définit 2 pour gérer le cas ou moyenne et distance ont deux tailles différentes)
    Dim eff As Byte = 0
    ''' <summary>
    ''' Second erase flag, a counterpart of eff; its comment above gives the reason for two flags
    ''' (averages and distances may differ in size).
    ''' </summary>
    Dim eff1 As Byte = 0

    'variables de modification
    Dim modif As Byte = 0
    ''' <summary>
    ''' Second modification flag, a counterpart of modif.
    ''' </summary>
    Dim modif1 As Byte = 0

    'tableau contenant le dernier indice de point par ligne (de 0 à 60 lignes)
    Dim num_chang1_tab(60) As Integer
    'tableau contenant le dernier indice de moyenne par ligne (de 0 à 60 lignes)
    Dim num_moy_tab(60) As Integer
    'tableau 2d contenant les moyennes
    Dim moyenne_tab(61, 70) As Single
    'tableau 2d contenant les distances
    Dim distance_tab(61, 70) As Single

    'tableau gps 2d latitude
    Dim latitude_tab(60, 300) As Double
    'tableau gps 2d longitude
    Dim longitude_tab(60, 300) As Double

    'tableau des distances calculées à partir des valeurs gps
    Dim distance_gps_tab(60, 300) As Long

    'tableau des distances brutes du PSoC
    Dim distance_gps_brut_tab(60, 300) As UInt32

    'tableau du type de point donnée (0=levée, 1=instrumentalisation, 2=moyenne, 3=coordonnées connues, 4=point sans données)
    Dim type_pt_tab(60, 300) As Byte

    'variable indiquant le type des coordonnée que l'on entre (1=decimale, 2=degres minutes secondes, 3=degres minutes decimale)
    Dim type_coord As Byte = 1

    'tableau pour la donné à transmettre
    Dim donnee_transmise(4) As Byte

    ''' <summary>
    ''' Second five-byte transmit buffer, indices 0 to 4, the same size as donnee_transmise.
    ''' </summary>
    Dim donnee_transmise2(4) As Byte

    'tableau pour la donnée récupérée
    Dim donnee_recue(4) As Byte

    'Second buffer de réception pour vérifier les valeurs des coordonnées GPS
    Dim donnee_recue2(8) As Byte

    'Valeur temporaire utilisée pour l'écriture de byte à partir de valeurs décimales
    Dim valeur_tampon As Double
    'variable qui récupère le temps
    Dim time As Integer
    'Contient les ports dispo par ordre alphabétiques
    Dim ports() As String = IO.Ports.SerialPort.GetPortNames()
    Dim str_connexion As String

    ''' <summary>
    ''' i and j are form fields, so the For loops in Form1_Load reuse them instead of locals, and
    ''' any code that uses them shares the same values.
    ''' </summary>
    Dim i As Integer
    Dim j As Integer
    Dim point_tot As Integer

    'overlay des marker
    Dim markersOverlay As New GMapOverlay("markers")

    'overlay ligne 
    Dim routes As New GMapOverlay("routes")

    Dim distance As Single = 0

    'tableau de stockage pour données à envoyer au PSoC (nombre d'octets envoyés par paquet)
    Dim envoi_octets(300000) As Byte

    Dim longueur_envoi_octet As Integer = 0

    'requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer
    Friend WithEvents enregistrer As Button
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents ouvrir_combine As Button
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Button4 As Button
    Friend WithEvents fichier_dist_seul As Button
    Friend WithEvents Label26 As Label
    Friend WithEvents ProgressBar2 As ProgressBar
    Friend WithEvents envoi_dist As Button
    Friend WithEvents Label11 As Label
    Friend WithEvents Button5 As Button
    Friend WithEvents Label21 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents envoi_moy As Button
    Friend WithEvents fichiercst As Button
    Friend WithEvents Label18 As Label
    Friend WithEvents pts_tot As Label
    Friend WithEvents Button6 As Button
    Friend WithEvents carte2 As GMap.NET.WindowsForms.GMapControl

    Friend WithEvents Button7 As Button
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents num_point As ListBox
    Friend WithEvents Label29 As Label
    Friend WithEvents satellite As Button
    Friend WithEvents carte As Button
    Friend WithEvents envoi_firmware As Button
    Friend WithEvents open_firmware As Button
    Friend WithEvents ProgressBar3 As ProgressBar
    Friend WithEvents Label31 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents dist_minimale As TextBox
    Friend WithEvents Label32 As Label
    Friend WithEvents type_pt As ListBox

    ''' <summary>
    ''' Builds the controls held by the WithEvents fields, so they exist before Load or any Handles
    ''' clause runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Sets the start-up layout: the map pane, GroupBox3 and the connect, read and send buttons are
    ''' hidden, while the editing and file groups stay visible.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        SplitContainer1.Visible = False

        Dim port As String

        ' The ports array is filled once, when the form is constructed, so a port plugged in after
        ' that does not appear in the combo box.
        For Each port In ports
            com.Items.Add(port)
        Next

        time = 0
        GroupBox1.Visible = True
        GroupBox2.Visible = True
        GroupBox3.Visible = False

        envoi.Visible = False

        lire.Visible = False
        connect.Visible = False

        GroupBox4.Visible = True
        envoi_dist.Visible = False
        envoi_moy.Visible = False

        ' Clears rows 0 to 59 and points 0 to 99 of the 61 by 301 GPS arrays; .NET allocates
        ' arrays already zeroed, so the cells outside this range are zero too.
        For i = 0 To 59
            For j = 0 To 99
                latitude_tab(i, j) = 0
                longitude_tab(i, j) = 0
                distance_gps_tab(i, j) = 0
            Next j
        Next i

        ' Resets the per-row average counts for rows 0 to 59; element 60 keeps its default of
        ' zero.
        For i = 0 To 59
            num_chang1_tab(i) = 0
        Next i


    End Sub

    '____________Tableau de moyenne et distances___________________________________

    'actions de la liste des distance en entrée
    Private Sub liste_dist_selectedindexchanged(sender As Object, e As EventArgs) Handles liste_dist.SelectedIndexChanged
        ' modif is set before the eff test, so a selection change marks the data as modified even
        ' while eff suppresses the rest of the handler.
        modif = 1
        ' While eff is nonzero the lists can be changed without syncing rows or overwriting the
        ' edit boxes.
        If eff = 0 Then
            'récupération valeur numero de ligne
            num_chang = (liste_dist.SelectedIndex)

            ' SelectedIndex is -1 when no row is selected, for example after the list is cleared,
            ' so nothing is copied then.
            If (num_chang <> -1) Then
                'remet les deux listes sur la même ligne
                liste_moy.SelectedIndex = num_chang

                'affichage des valeurs dans les case text
                moyenne_text.Text = liste_moy.Items.Item(num_chang)
                ' List items are Objects and are converted implicitly to text for the boxes.
                distance_text.Text = liste_dist.Items.Item(num_chang)
                ' Shows the zero-based row index, so the first row reads 0.
                Label8.Text = num_chang

                'changement de focus et selection du texte de la box
                liste_dist.Focus()
                ' These steps run after the nested liste_moy handler has moved focus to
                ' moyenne_text, so clicking row 3 here leaves the caret in distance_text with
                ' Label8 showing 3.
                distance_text.Select()

            End If
        End If
    End Sub

    'actions de la liste des moyennes en sortie
    Private Sub liste_moy_selectedindexchanged(sender As Object, e As EventArgs) Handles liste_moy.SelectedIndexChanged
        ' Mirror of liste_dist_selectedindexchanged with the roles of the two lists swapped.
        modif = 1
        If eff = 0 Then
            'récupération valeur numero de ligne
            num_chang = (liste_moy.SelectedIndex)

            If (num_chang <> -1) Then
                'remet les deux listes sur la même ligne
                liste_dist.SelectedIndex = num_chang

                'affichage des valeurs dans les case text
                moyenne_text.Text = liste_moy.Items.Item(num_chang)
                distance_text.Text = liste_dist.Items.Item(num_chang)
                Label8.Text = num_chang

                'changement de focus et selection du texte de la box
                liste_moy.Focus()
                ' Runs last, so a click in the average list ends with moyenne_text active, ready
                ' for typing a new average.
                moyenne_text.Select()

            End If
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both the button that gains the check and the one that loses it; the
    ''' If lets only the newly checked button change the layout.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked = True Then
            ' type_coord 1 means decimal degrees, so only the single decimal box per axis is
            ' shown.
            type_coord = 1
            latitudedec.Visible = True
            longitudedec.Visible = True
            latitudedeg.Visible = False
            longitudedeg.Visible = False
            latitudeminute.Visible = False
            longitudeminute.Visible = False
            latitudeseconde.Visible = False
            longitudeseconde.Visible = False
            latitudeminutedec.Visible = False
            longitudeminutedec.Visible = False
            ' Each format has its own pair of display lists, and only the pair for the current
            ' format is visible.
            latitudelist1.Visible = True
            longitudelist1.Visible = True
            latitudelist2.Visible = False
            longitudelist2.Visible = False
            latitudelist3.Visible = False
            longitudelist3.Visible = False
        End If


    End Sub


    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked = True Then
            ' type_coord 2 means degrees, minutes and seconds, using three boxes per axis.
            type_coord = 2
            latitudedec.Visible = False
            longitudedec.Visible = False
            ' The degree boxes are shared by formats 2 and 3; only the minute and second boxes
            ' differ.
            latitudedeg.Visible = True
            longitudedeg.Visible = True
            latitudeminute.Visible = True
            longitudeminute.Visible = True
            latitudeseconde.Visible = True
            longitudeseconde.Visible = True
            latitudeminutedec.Visible = False
            longitudeminutedec.Visible = False
            latitudelist1.Visible = False
            longitudelist1.Visible = False
            ' The list pairs for the other two formats are hidden but keep their items.
            latitudelist2.Visible = True
            longitudelist2.Visible = True
            latitudelist3.Visible = False
            longitudelist3.Visible = False
        End If
    End Sub

    Private Sub RadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged
        If RadioButton3.Checked = True Then
            ' type_coord 3 means degrees with decimal minutes: the shared degree boxes plus the
            ' decimal-minute boxes.
            type_coord = 3
            latitudedec.Visible = False
            longitudedec.Visible = False
            latitudedeg.Visible = True
            longitudedeg.Visible = True
            latitudeminute.Visible = False
            longitudeminute.Visible = False
            latitudeseconde.Visible = False
            longitudeseconde.Visible = False
            latitudeminutedec.Visible = True
            longitudeminutedec.Visible = True
            latitudelist1.Visible = False
            longitudelist1.Visible = False
            latitudelist2.Visible = False
            longitudelist2.Visible = False
            ' The third list pair shows the points in this format.
            latitudelist3.Visible = True
            longitudelist3.Visible = True
        End If

    End Sub


End Class
