Option Strict On
Option Explicit On

''' <summary>
''' Main window that fetches the public IP address from a web service on background threads, runs
''' ipconfig release, DNS flush and renew through hidden cmd processes, and can repeat the renewal
''' on a timer whose interval in minutes comes from TextBox1.
''' </summary>
Public Class Form1


    ''' <summary>
    ''' Last public address read, as text. obtener_IP leaves a leading colon on it, so readers strip
    ''' ':' before comparing or showing it. Worker threads write it and Button2 reads it on the UI
    ''' thread.
    ''' </summary>
    Dim ipanterior As String
    Private mThreadFic As Threading.Thread
    Private mProcesarFic As Form1

    ' Los hilos muestran el estado desde el hilo de la ventana.
    Private Sub mostrar_estado(ByVal texto As String)
        ' BeginInvoke queues the assignment onto the window's thread and returns without waiting,
        ' so worker threads never touch the label directly and are not held up by the UI.
        Me.BeginInvoke(New System.Windows.Forms.MethodInvoker(Sub() estado.Text = texto))
    End Sub

    ''' <summary>
    ''' Runs on a thread started by Button1. It fetches the current public address, shows it,
    ''' reports whether it equals the previous value and then stores it in ipanterior. The outer
    ''' Catch swallows any unexpected exception and leaves the status as it was.
    ''' </summary>
    Private Sub mostrar_ip_boton()
        Try
            mostrar_estado("Obteniendo IP de interfaz exterior...")

            Dim strURL As String      ' Declaración de varibables
            Dim strHTML As String

            Dim myWebClient As New Net.WebClient
            myWebClient.Headers.Add("user-agent", "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.2; .NET CLR1.0.3705;)")
            ' Define el añadido de un
            ' específico OSdel usuario

            ' Almacena la URL del servidor
            ' donde nos devuelve la IP
            strURL = "http://checkip.dyndns.org/"

            Dim myWebProxy As Net.IWebProxy = Net.WebRequest.GetSystemWebProxy()
            myWebProxy.Credentials = Net.CredentialCache.DefaultNetworkCredentials
            ' Define el proxy que tengamos
            ' y las credenciales de red
            myWebClient.Proxy = myWebProxy

            Dim myStream As IO.Stream
            Try
                ' Hace la petición y lee lo
                ' acumulado en el servidor
                myStream = myWebClient.OpenRead(strURL)
            Catch ex As Exception
                ' En caso de petición fracasada al
                ' servidor, se advierte del fallo.
                mostrar_estado("No puedo conectar.")
                ' Leaves without touching ipanterior, so the previous address is kept for the next
                ' comparison.
                Exit Sub
            End Try

            ' Lee todo el codigo HTML y nos
            ' muestra unicamente la IP
            Dim sr As New IO.StreamReader(myStream)
            strHTML = sr.ReadToEnd
            myStream.Close()
            sr.Close()

            ' Only this exact page wrapper is stripped; any other markup stays in the text that is
            ' shown and stored.
            strHTML = strHTML.Replace("<html><head><title>Current IP Check</title></head><body>", "").Replace("</body></html>", "")
            ' Nos lo da en ingles, lo cambiamos.
            strHTML = strHTML.Replace("Current IP Address", "IP actual ")

            mostrar_estado("Estado " & strHTML)
            strHTML = strHTML.Replace("IP actual ", "")
            strHTML = strHTML.Trim
            strHTML = strHTML.Replace(":", "").Trim

            ' Para informar al usuario si despues de
            ' cambiar su ip esta sigue siendo la misma.
            If ipanterior IsNot Nothing Then
                ' Values stored by obtener_IP keep a leading colon, so it is removed here to match
                ' the colon-free strHTML.
                ipanterior = ipanterior.Replace(":", "").Trim
            End If
            ' VB string '=' treats Nothing as empty, so on the first run this only matches if the
            ' parsed text is empty.
            If ipanterior = strHTML Then
                mostrar_estado("La IP sigue siendo la misma.")
            End If

            ' From here ipanterior holds the colon-free address, which is the baseline for the
            ' next check.
            ipanterior = strHTML

            ipanterior = strHTML.Replace("Current IP Address", "")
            ipanterior = ipanterior.Trim
        Catch
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' The lookup runs on its own thread so the network wait does not freeze the window. Each
        ' click starts a new, independent thread.
        Dim s As New Threading.Thread(AddressOf mostrar_ip_boton)
        s.Start()

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' TextBox1 holds minutes, and multiplying by 60000 gives milliseconds, so 5 becomes
        ' 300000. Non-numeric text or zero throws here, and the Catch then skips starting the
        ' lookup thread below.
        Try
            ' ponemos el temporizador para renovar la ip

            Timer1.Interval = CInt(CDbl(TextBox1.Text) * 60000)

            ' averiguamos cual es nuestra ip externa 

            Dim h As New Threading.Thread(AddressOf obtener_IP)
            ' Fetches the starting address in the background so ipanterior is filled before the
            ' first renewal.
            h.Start()


        Catch
        End Try

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Marks the clicked link as visited and sets the first link's target. Only targets
        ' starting with 'www' are passed to the shell to open.
        Me.LinkLabel1.Links(LinkLabel1.Links.IndexOf(e.Link)).Visited = True
        LinkLabel1.Links(0).LinkData = "www.renovador.example"
        Dim target As String = CStr(e.Link.LinkData)
        If target IsNot Nothing AndAlso target.StartsWith("www") Then
            System.Diagnostics.Process.Start(target)

        End If
    End Sub


    ''' <summary>
    ''' Runs on the UI thread and blocks it until each ipconfig step exits: release, DNS flush, an
    ''' optional pause for the user to power-cycle the router, then renew. Timer1_Tick calls it too.
    ''' Exceptions are swallowed.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Try
            ' In VB, Nothing <> "" is False, so a missing previous address skips the Replace
            ' instead of calling it on Nothing.
            If ipanterior <> "" Then
                ipanterior = ipanterior.Replace(":", "")
            End If

            Dim processStart As New Process
            Dim processStart2 As New Process
            Dim processStart3 As New Process
            Dim processStart4 As New Process

            Dim iparelease As New ProcessStartInfo("cmd")
            Dim ipflush As New ProcessStartInfo("cmd")
            Dim ipflush2 As New ProcessStartInfo("cmd")
            Dim iprenew As New ProcessStartInfo("cmd")

            ' para ipconfigs, debemos liberar antes la ip.
            iparelease.Arguments = "/c ""ipconfig /release"""
            iparelease.WindowStyle = ProcessWindowStyle.Hidden
            iparelease.CreateNoWindow = True
            processStart.StartInfo = iparelease
            processStart.Start()
            ' Waiting for each process to exit keeps the ipconfig steps strictly in sequence.
            processStart.WaitForExit()

            estado.Text = "Liberando interfaz ..."

            ' vaciamos la cache de DNS 
            ipflush.Arguments = "/c ""ipconfig /flushdns"""
            ipflush.WindowStyle = ProcessWindowStyle.Hidden
            ipflush.CreateNoWindow = True
            processStart2.StartInfo = ipflush

            processStart2.Start()
            processStart2.WaitForExit()
            estado.Text = "Liberando interfaz ..."

            ' MsgBox is modal, so the renew below only starts after the user clicks OK.
            If CheckBox1.Checked = True Then

                MsgBox("Desconecta ahora el router, espera 1 minuto, vuelve a conectarlo, espera otro minuto y pulsa aceptar." & vbCr & _
                "Si falla, reinicia el ordenador. Lo siento, puede depender del tipo de proveedor y del router.", , "Esperando respuesta del usuario.")
            End If

            'para ipconfig, en 2º se toma la nueva ip

            estado.Text = "Liberando interfaz ..."
            iprenew.Arguments = "/c ""ipconfig /renew"""
            iprenew.WindowStyle = ProcessWindowStyle.Hidden
            iprenew.CreateNoWindow = True
            processStart4.StartInfo = iprenew
            processStart4.Start()
            processStart4.WaitForExit()

            estado.Text = "Interfaz renovada. Pulsa el botón para mostrar la nueva"

            ' The window title keeps the address from before the renewal, so the user can compare
            ' it with the new one fetched through Button1.
            If (ipanterior <> "") Then
                Me.Text = "IP anterior: " & ipanterior

            End If
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Renews without releasing first, then flushes DNS. It also blocks the UI thread until both
    ''' commands end.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            'Declaro los procesos OJO no es lo mismo Proceso que hilo.
            Dim processRenew As New Process
            Dim processFlush As New Process

            'Declaro como toma de informacion para el procesador el cmd
            Dim iprenew As New ProcessStartInfo("cmd")
            Dim ipflush As New ProcessStartInfo("cmd")

            ' renovamos la ip.
            iprenew.Arguments = "/c ""ipconfig /renew"""
            iprenew.WindowStyle = ProcessWindowStyle.Hidden
            iprenew.CreateNoWindow = True
            processRenew.StartInfo = iprenew
            processRenew.Start()
            processRenew.WaitForExit()


            'Una vez realizado el ipconfig /renew
            'hago flush del cache DNS
            ipflush.Arguments = "/c ""ipconfig /flushdns"""
            ipflush.WindowStyle = ProcessWindowStyle.Hidden
            ipflush.CreateNoWindow = True
            processFlush.StartInfo = ipflush
            processFlush.Start()
            processFlush.WaitForExit()


            estado.Text = "Interfaz reparada."
        Catch
        End Try

    End Sub

    Private Sub obtener_IP()
        Try
            mostrar_estado("Obteniendo IP de interfaz exterior...")

            'Declaración de variables
            Dim strURL As String
            Dim strHTML As String


            Dim myWebClient As New Net.WebClient
            myWebClient.Headers.Add("user-agent", "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.2; .NET CLR1.0.3705;)")


            strURL = "http://checkip.dyndns.org/"

            Dim myWebProxy As Net.IWebProxy = Net.WebRequest.GetSystemWebProxy()
            myWebProxy.Credentials = Net.CredentialCache.DefaultNetworkCredentials
            myWebClient.Proxy = myWebProxy

            Dim myStream As IO.Stream
            Try
                myStream = myWebClient.OpenRead(strURL)
            Catch ex As Exception
                mostrar_estado("No puedo conectar.")
                Exit Sub
            End Try


            Dim sr As New IO.StreamReader(myStream)
            strHTML = sr.ReadToEnd
            myStream.Close()
            sr.Close()

            strHTML = strHTML.Replace("<html><head><title>Current IP Check</title></head><body>", "").Replace("</body></html>", "")
            strHTML = strHTML.Replace("Current IP Address", "IP actual ")
            strHTML = strHTML.Trim

            mostrar_estado("Estado " & strHTML)
            strHTML = strHTML.Replace("IP actual ", "")
            ipanterior = strHTML

            ipanterior = strHTML.Replace("Current IP Address", "")
            ipanterior = ipanterior.Trim
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The checkbox alone starts and stops scheduled renewals, using whatever interval TextBox1
    ''' last set.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = True Then
            Timer1.Enabled = True
        Else
            Timer1.Enabled = False
        End If

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        estado.Text = "Realizando renovación programada..."
        ' Reuses the button handler, so a scheduled run also shows the router prompt when
        ' CheckBox1 is checked and waits for the user.
        Button2_Click(sender, New System.EventArgs)

    End Sub

    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus

        Try
            ' Unlike Load, CInt rounds the text to a whole number of minutes. Above 35791 minutes
            ' the Integer multiplication overflows and throws; that and invalid text both leave
            ' the previous interval in place.
            Timer1.Interval = CInt(TextBox1.Text) * 60000

            ' Interval / 60000 uses floating division, so the count shown is in minutes.
            estado.Text = " Intervalo programado cada: " & Timer1.Interval / 60000 & " minuto/s"
        Catch
        End Try
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        Try
            ' Runs on every keystroke. Partial text that does not parse, or that gives zero, keeps
            ' the old interval.
            Timer1.Interval = CInt(TextBox1.Text) * 60000
        Catch
        End Try


    End Sub

End Class
