' Test bench: runs every test of the Tests modules on one UI thread, each with a shown form1.
' A timer answers the modal windows the program opens: it records and closes every message box,
' and types the queued path into the next file dialog.
Imports System.Diagnostics
Imports System.IO
Imports System.Reflection

Module Banc
    ReadOnly Messages As New List(Of String)
    ReadOnly Chemins As New Queue(Of String)
    Dim WithEvents Minuteur As New Timer With {.Interval = 50}
    Public Dossier As String

    <STAThread>
    Sub Main(args As String())
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("fr-FR")
        Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
        Dossier = Path.Combine(Path.GetTempPath(), "dratetia-tests-" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(Dossier)
        Minuteur.Start()
        Dim echecs = 0
        For Each test In GetType(Banc).Assembly.GetTypes().Where(Function(t) t.Name.EndsWith("Tests")).SelectMany(Function(t) t.GetMethods(BindingFlags.Public Or BindingFlags.Static)).Where(Function(m) args.Length = 0 OrElse args.Contains(m.Name))
            Try
                test.Invoke(Nothing, Nothing)
                Console.WriteLine("ok    " & test.Name)
            Catch ex As Exception
                echecs += 1
                Console.WriteLine("ECHEC " & test.Name & " : " & If(ex.InnerException, ex).Message & " (" & String.Join("|", Messages) & ")")
            End Try
            For Each f In Application.OpenForms.Cast(Of Form).ToList()
                f.Close()
            Next
            Messages.Clear()
            Chemins.Clear()
        Next
        Console.WriteLine(echecs & " échec(s)")
        Directory.Delete(Dossier, True)
        Environment.Exit(If(echecs = 0, 0, 1))
    End Sub

    Private Sub Minuteur_Tick(sender As Object, e As EventArgs) Handles Minuteur.Tick
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            Dim texte = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If texte IsNot Nothing Then
                Messages.Add(texte.GetValue(f))
                f.DialogResult = DialogResult.OK
            ElseIf f.GetType().Name = "DialogForm" AndAlso Chemins.Count > 0 Then
                Dim dialogue = f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                Champ(dialogue, "fileNameComboBox").Text = Chemins.Dequeue()
                Dim bouton As Button = Champ(dialogue, "openSaveButton")
                f.BeginInvoke(New MethodInvoker(AddressOf bouton.PerformClick))
            End If
        Next
    End Sub

    Private Function Champ(objet As Object, nom As String) As Object
        Return GetType(FileDialog).GetField(nom, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(objet)
    End Function

    ''' <summary>A new main window, shown as at start.</summary>
    Function Fenetre() As form1
        Dim f As New form1()
        f.OpenFileDialog1.InitialDirectory = Dossier
        f.SaveFileDialog1.InitialDirectory = Dossier
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Writes a data file in the test folder and queues it for the next file dialog.</summary>
    Function Fichier(nom As String, ParamArray lignes() As String) As String
        Dim chemin = Path.Combine(Dossier, nom)
        If lignes.Length > 0 Then File.WriteAllLines(chemin, lignes)
        Chemins.Enqueue(chemin)
        Return chemin
    End Function

    ''' <summary>Clicks the button and returns the messages shown meanwhile.</summary>
    Function Cliquer(bouton As Button) As List(Of String)
        Messages.Clear()
        bouton.PerformClick()
        Application.DoEvents()
        Return Messages.ToList()
    End Function

    Sub Verifier(condition As Boolean, quoi As String)
        If Not condition Then Throw New Exception(quoi)
    End Sub

    Sub Egal(attendu As Object, obtenu As Object, quoi As String)
        Verifier(Equals(CStr(attendu), CStr(obtenu)), quoi & " : attendu " & CStr(attendu) & ", obtenu " & CStr(obtenu))
    End Sub

    Function Elements(liste As ListBox) As String
        Return String.Join("|", liste.Items.Cast(Of Object))
    End Function

    ''' <summary>
    ''' The REGULMASTER II stand-in on one end of a socat pair; Port is the other end, chosen in
    ''' the window's port list. Without stand-in, nothing answers on Port.
    ''' </summary>
    Class Appareil
        Implements IDisposable
        Public ReadOnly Port As String = Path.Combine(Dossier, "com" & Guid.NewGuid().ToString("N"))
        ReadOnly socat, stub As Process
        Dim faux As IO.Ports.SerialPort

        Sub New(Optional avecStub As Boolean = True, Optional bootloader As Boolean = False)
            Dim cote = Port & "-appareil"
            socat = Lancer("socat", "pty,raw,echo=0,link=" & Port & " pty,raw,echo=0,link=" & cote)
            While Not File.Exists(cote)
                Threading.Thread.Sleep(50)
            End While
            If avecStub Then
                Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RegulMaster.exe")
                stub = Lancer("mono", exe & " " & cote & If(bootloader, " --bootloader", ""))
                Threading.Thread.Sleep(1500)
            End If
        End Sub

        Private Shared Function Lancer(programme As String, arguments As String) As Process
            Return Process.Start(New ProcessStartInfo(programme, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        End Function

        ''' <summary>Picks the port in the window and connects; True when the send buttons show.</summary>
        Function Connecter(f As form1) As Boolean
            f.com.Items.Add(Port)
            f.com.SelectedItem = Port
            Cliquer(f.connect)
            Return f.envoi.Visible
        End Function

        ''' <summary>Loads the queued file with one button, connects, sends with the other; the messages.</summary>
        Function Envoyer(f As form1, charger As Button, envoi As Button) As String
            Cliquer(charger)
            Connecter(f)
            Return String.Join("|", Cliquer(envoi))
        End Function

        ''' <summary>A new window that has read the zones back from the device.</summary>
        Function Relire() As form1
            Dim g = Fenetre()
            Connecter(g)
            Egal("Transmission effectuée", String.Join("|", Cliquer(g.lire)), "messages de lecture")
            Return g
        End Function

        ''' <summary>Without stand-in: answers the program's first command as a faulty device would.</summary>
        Sub Repondre(reponse As String)
            faux = New IO.Ports.SerialPort(Port & "-appareil")
            faux.Open()
            Dim t As New Threading.Thread(Sub()
                                              faux.ReadByte()
                                              faux.Write(reponse)
                                          End Sub) With {.IsBackground = True}
            t.Start()
        End Sub

        ''' <summary>The firmware image the stand-in printed once its boot loader finished.</summary>
        Function Firmware() As String
            Return stub.StandardOutput.ReadLine()
        End Function

        Sub Dispose() Implements IDisposable.Dispose
            If faux IsNot Nothing Then faux.Close()
            For Each p In {stub, socat}
                If p IsNot Nothing AndAlso Not p.HasExited Then p.Kill()
            Next
        End Sub
    End Class
End Module
