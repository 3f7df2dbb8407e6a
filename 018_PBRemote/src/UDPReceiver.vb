Imports System.Net
Imports System.Text

''' <summary>
''' Hears the status replies that the DalneLio agents broadcast to UDP 49998,
''' "(PBRemoting,host,IP1,mac1,IP2,...)", and raises the fields after "PBRemoting" on the UI thread.
''' </summary>
Public Class UDPReceiver
    Inherits Control

    Public AdapterIP As IPAddress
    Public Event StatusInfoReceived(ByVal sender As Object, ByVal info As String())

    Private m_UDPReceiver As UDPConnection

    Public Sub New(ByVal adapter As IPAddress)
        AdapterIP = adapter
        m_UDPReceiver = New UDPConnection(Me)
        AddHandler m_UDPReceiver.NewMessage, AddressOf UpdateRemote
        StartRemoting()
    End Sub

    ''' <summary>
    ''' The listener takes every address of the machine: a socket bound to one adapter's address
    ''' hears no broadcasts on Linux.
    ''' </summary>
    Public Sub StartRemoting()
        m_UDPReceiver.StartConnection(49998)
    End Sub

    Public Sub StopRemoting()
        m_UDPReceiver.StopConnection()
    End Sub

    Private Sub UpdateRemote(ByVal rbytes As Byte())
        Dim strOut As String = Encoding.ASCII.GetString(rbytes)
        Dim first As Integer = strOut.IndexOf("("c)
        Dim last As Integer = strOut.IndexOf(")"c, first + 1)
        If first < 0 OrElse last < 0 Then Exit Sub
        Dim fields() As String = strOut.Substring(first + 1, last - first - 1).Split(","c)
        If fields.Length > 1 AndAlso fields(0) = "PBRemoting" Then
            RaiseEvent StatusInfoReceived(Me, fields.Skip(1).ToArray())
        End If
    End Sub

End Class
