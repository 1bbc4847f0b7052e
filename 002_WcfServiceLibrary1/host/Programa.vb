Imports System.ServiceModel

' Anfitrión del servicio, en el papel de IIS o WcfSvcHost: abre Service1 con la configuración de
' App.config hasta que se pulsa Intro o llega una señal.
Module Programa
    Sub Main()
        Using anfitrion As New ServiceHost(GetType(WcfServiceLibrary1.Service1))
            anfitrion.Open()
            Console.WriteLine("Service1 escuchando en " & anfitrion.BaseAddresses(0).ToString())
            If Console.IsInputRedirected Then
                Threading.Thread.Sleep(Threading.Timeout.Infinite)
            Else
                Console.ReadLine()
            End If
        End Using
    End Sub
End Module
