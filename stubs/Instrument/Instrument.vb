' Stand-in for the light meter that the 'Déchargement' window (Fenetre_Communication) talks to
' over a serial port (stubs/Instrument). It opens a pseudo-terminal, shows its slave as the
' serial port /dev/ttyUSB<N> (N the first free number, or the one given), and answers the
' window's requests from the campaigns of its data file (see Campagnes.vb):
'   &HA1 identify, &HB0 read clock, &HB1 set clock, &HD2 clear memory, &HD3 download.
' Start: mono Instrument.exe [N] [data file, campagnes.txt beside the program by default].
' The program opens the port with stubs/Instrument/modemlines.so preloaded (see modemlines.c).
' Ctrl+C or SIGTERM removes the port.

Module Instrument

    <Runtime.InteropServices.DllImport("libc", SetLastError:=True)>
    Private Function posix_openpt(ByVal options As Integer) As Integer
    End Function
    <Runtime.InteropServices.DllImport("libc")>
    Private Function grantpt(ByVal fd As Integer) As Integer
    End Function
    <Runtime.InteropServices.DllImport("libc")>
    Private Function unlockpt(ByVal fd As Integer) As Integer
    End Function
    <Runtime.InteropServices.DllImport("libc")>
    Private Function ptsname(ByVal fd As Integer) As IntPtr
    End Function
    <Runtime.InteropServices.DllImport("libc")>
    Private Function tcgetattr(ByVal fd As Integer, ByVal termios As Byte()) As Integer
    End Function
    <Runtime.InteropServices.DllImport("libc")>
    Private Sub cfmakeraw(ByVal termios As Byte())
    End Sub
    <Runtime.InteropServices.DllImport("libc")>
    Private Function tcsetattr(ByVal fd As Integer, ByVal quand As Integer, ByVal termios As Byte()) As Integer
    End Function
    <Runtime.InteropServices.DllImport("libc")>
    Private Function open(ByVal chemin As String, ByVal options As Integer) As Integer
    End Function
    <Runtime.InteropServices.DllImport("libc")>
    Private Function read(ByVal fd As Integer, ByVal tampon As Byte(), ByVal nombre As IntPtr) As IntPtr
    End Function
    <Runtime.InteropServices.DllImport("libc")>
    Private Function write(ByVal fd As Integer, ByVal tampon As Byte(), ByVal nombre As IntPtr) As IntPtr
    End Function
    <Runtime.InteropServices.DllImport("libc", SetLastError:=True)>
    Private Function symlink(ByVal cible As String, ByVal lien As String) As Integer
    End Function
    <Runtime.InteropServices.DllImport("libc")>
    Private Function unlink(ByVal chemin As String) As Integer
    End Function

    Private Const O_RDWR As Integer = 2
    Private Const O_NOCTTY As Integer = &H100
    Private Const EEXIST As Integer = 17

    Private campagnes As List(Of Campagne)
    ''' <summary>Instrument clock minus PC clock; &amp;HB1 sets it.</summary>
    Private decalage As TimeSpan
    Private maitre As Integer
    Private port As String

    Function Main(ByVal args As String()) As Integer
        Dim numero = -1
        Dim fichier = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "campagnes.txt")
        For Each arg In args
            If IsNumeric(arg) Then numero = CInt(arg) Else fichier = arg
        Next
        campagnes = Campagne.Lire(fichier, decalage)

        maitre = posix_openpt(O_RDWR Or O_NOCTTY)
        If maitre < 0 OrElse grantpt(maitre) <> 0 OrElse unlockpt(maitre) <> 0 Then
            Console.Error.WriteLine("Pas de pseudo-terminal (errno " & Runtime.InteropServices.Marshal.GetLastWin32Error() & ").")
            Return 1
        End If
        Dim termios(255) As Byte
        tcgetattr(maitre, termios)
        cfmakeraw(termios)
        tcsetattr(maitre, 0, termios)
        Dim esclave = Runtime.InteropServices.Marshal.PtrToStringAnsi(ptsname(maitre))
        ' Held open so that the master neither fails nor loses its settings while no program
        ' has the port open.
        open(esclave, O_RDWR Or O_NOCTTY)

        Dim n = Math.Max(numero, 0)
        Do
            port = "/dev/ttyUSB" & n
            If symlink(esclave, port) = 0 Then Exit Do
            If numero >= 0 OrElse Runtime.InteropServices.Marshal.GetLastWin32Error() <> EEXIST Then
                Console.Error.WriteLine("Impossible de créer " & port & " (errno " & Runtime.InteropServices.Marshal.GetLastWin32Error() & ").")
                Return 1
            End If
            n += 1
        Loop
        Dim attente As New Threading.Thread(AddressOf AttendreArret) With {.IsBackground = True}
        attente.Start()
        Console.WriteLine("Port " & port & " (" & esclave & "), " & campagnes.Count & " campagnes de " & fichier)

        Dim recu As New List(Of Byte)
        Dim tampon(4095) As Byte
        Try
            Do
                Dim lus = read(maitre, tampon, New IntPtr(tampon.Length)).ToInt32()
                For i = 0 To lus - 1
                    recu.Add(tampon(i))
                Next
                ' A request is [length high][length low][command]...[checksum].
                Do While recu.Count >= 2
                    Dim longueur = recu(0) * 256 + recu(1)
                    If longueur < 4 Then
                        recu.RemoveAt(0)
                        Continue Do
                    End If
                    If recu.Count < longueur Then Exit Do
                    Traiter(recu.GetRange(0, longueur).ToArray())
                    recu.RemoveRange(0, longueur)
                Loop
            Loop
        Finally
            unlink(port)
        End Try
    End Function

    ''' <summary>Answers one request; one whose checksum fails gets no answer.</summary>
    Private Sub Traiter(ByVal trame As Byte())
        Dim commande = trame(2)
        ' The XOR of a whole request is 0.
        Dim controle As Byte = 0
        For Each octet In trame
            controle = controle Xor octet
        Next
        Console.WriteLine(String.Format("<- {0}{1}", BitConverter.ToString(trame), If(controle = 0, "", " (checksum faux)")))
        If controle <> 0 Then Return

        Select Case commande
            Case &HA1
                Repondre(Reponse(commande, 1, campagnes.Count Mod 256, campagnes.Count \ 256))
            Case &HB0
                Dim horloge = Date.Now + decalage
                Repondre(Reponse(commande, BitConverter.GetBytes(horloge.Day * 1000000 + horloge.Month * 10000 + horloge.Year),
                               BitConverter.GetBytes(horloge.Hour * 10000 + horloge.Minute * 100 + horloge.Second)))
            Case &HB1
                Dim jour = BitConverter.ToInt32(trame, 3), heure = BitConverter.ToInt32(trame, 7)
                Dim horloge As New Date(jour Mod 10000, (jour \ 10000) Mod 100, jour \ 1000000,
                                        heure \ 10000, (heure \ 100) Mod 100, heure Mod 100)
                decalage = horloge - Date.Now
                Repondre(Reponse(commande))
            Case &HD2
                campagnes.Clear()
                Repondre(Reponse(commande))
            Case &HD3
                ' The records back to back, with no frame around them.
                Dim flux As New IO.MemoryStream
                For Each campagne In campagnes
                    Dim enregistrement = campagne.Enregistrement()
                    flux.Write(enregistrement, 0, enregistrement.Length)
                Next
                Repondre(flux.ToArray())
        End Select
    End Sub

    ''' <summary>A reply: [length low][length high][command][contenu]...[checksum], the checksum
    ''' making the XOR of the whole reply 0.</summary>
    Private Function Reponse(ByVal commande As Byte, ByVal ParamArray contenu As Object()) As Byte()
        Dim octets As New List(Of Byte) From {0, 0, commande}
        For Each partie In contenu
            If TypeOf partie Is Byte() Then octets.AddRange(partie) Else octets.Add(CByte(partie))
        Next
        octets(0) = CByte((octets.Count + 1) Mod 256)
        octets(1) = CByte((octets.Count + 1) \ 256)
        Dim controle As Byte = 0
        For Each octet In octets
            controle = controle Xor octet
        Next
        octets.Add(controle)
        Return octets.ToArray()
    End Function

    ''' <summary>Sends a reply in one write, so that the program finds it whole.</summary>
    Private Sub Repondre(ByVal octets As Byte())
        write(maitre, octets, New IntPtr(octets.Length))
        Console.WriteLine("-> " & If(octets.Length > 64, octets.Length & " octets", BitConverter.ToString(octets)))
    End Sub

    ''' <summary>Waits for SIGINT or SIGTERM with Mono.Unix.UnixSignal, then removes the port and
    ''' ends. Mono.Posix is Mono's own assembly, which the reference assemblies lack, so it is bound
    ''' at run time.</summary>
    Private Sub AttendreArret()
        Dim typeSignal = Type.GetType("Mono.Unix.UnixSignal, Mono.Posix, Version=4.0.0.0, Culture=neutral, PublicKeyToken=0738eb9f132ed756", True)
        Dim signum = typeSignal.Assembly.GetType("Mono.Unix.Native.Signum")
        Dim signaux = Array.CreateInstance(typeSignal, 2)
        signaux.SetValue(Activator.CreateInstance(typeSignal, [Enum].Parse(signum, "SIGINT")), 0)
        signaux.SetValue(Activator.CreateInstance(typeSignal, [Enum].Parse(signum, "SIGTERM")), 1)
        typeSignal.GetMethod("WaitAny", New Type() {signaux.GetType()}).Invoke(Nothing, New Object() {signaux})
        unlink(port)
        Console.WriteLine("Port " & port & " retiré.")
        Environment.Exit(0)
    End Sub

End Module
