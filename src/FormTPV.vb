' Holds the form's component fields and its shared state: a serial port, a polling timer,
' controls, flags and thread references. Dispose releases the designer-owned components before
' base cleanup.
Imports System.Threading ' Libreria para poder realizar threads
Imports System.Net.Dns
Imports System.ComponentModel ' Libreria para componente hiloBackground (hiloLeerContadores,...)
Imports System.Net.Mail


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormTPV
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonuserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the components throws.
        Try
            ' Components are released only on an explicit Dispose (disposing True), not from the
            ' finalizer. The container is Nothing when no component needs it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents bgComprobarConectadas As System.ComponentModel.BackgroundWorker
    Friend WithEvents BarraProgreso As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblHoraFechaS As System.Windows.Forms.Label
    ''' <summary>
    ''' WithEvents lets handler methods attach to this port's events through a Handles clause.
    ''' </summary>
    Friend WithEvents Serial As System.IO.Ports.SerialPort
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents txtPuerto As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtBusqueda As System.Windows.Forms.TextBox
    Friend WithEvents btnConectar As System.Windows.Forms.Button
    Friend WithEvents txtDatos As System.Windows.Forms.TextBox
    Friend WithEvents btnEnviar As System.Windows.Forms.Button
    Friend WithEvents TimerSondeo As System.Windows.Forms.Timer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PanelLog As System.Windows.Forms.Panel

#Region " Declaraciones "

    Dim MyControlArray As ButtonsArray
    Dim MyLabelArray As LabelsArray

    ''' <summary>
    ''' The Win32 call takes no arguments and returns the handle of the window that currently has
    ''' the foreground.
    ''' </summary>
    Private Declare Function GetForegroundWindow _
Lib "user32" () As Integer

    Dim Respuesta As String

    Dim timer2 As Timer
    ''' <summary>
    ''' ULong is unsigned 64-bit, so this value cannot hold a negative amount.
    ''' </summary>
    Dim jackpot As ULong


    ''' <summary>
    ''' Boolean fields start as False until the code sets them.
    ''' </summary>
    Dim FlagSocketOcupado As Boolean

    Dim FlagConRed As Boolean

    ''' <summary>
    ''' Each Thread field is Nothing until a thread object is assigned to it.
    ''' </summary>
    Dim HiloSincronizarVentas As Thread ' Hilo
    Dim HiloComprobarMaquinas As Thread ' Hilo
    Dim HiloComprobarMaquina As Thread
    Dim HiloLeerContadores As Thread ' Hilo
    Dim HiloReloj As Thread
    Dim HiloRelojServer As Thread
    Dim HiloComprobarCaja As Thread
    Dim HiloInsertarVenta As Thread
    Dim HiloCheckMaquinasConectadas As Thread

#End Region

End Class
