Imports System.Math

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "VARIABLES GLOBALES"

    Dim ConectarEquipos As Boolean = False

    Dim formulariocargado As Boolean = False
    Dim puntocapturado As Boolean = False

    Dim verTablaDatos As Boolean = True
    Dim desGPS1 As Boolean = True
    Dim desGPS2 As Boolean = True
    Dim desGPS3 As Boolean = True
    Dim desCapas As Boolean = True

    Private Bo_ok As String = ""
    ''' <summary>
    ''' Upper bounds are inclusive in Visual Basic, so this declares 16 rows by 3 columns, 48
    ''' strings, all Nothing until filled.
    ''' </summary>
    Dim listLenguajes(15, 2) As String

    Dim tablaGPS As New DataTable("tabla_GPS")
    Dim tablaVinf As New DataTable("tabla_Vertices_inf")
    Dim tablaVsup As New DataTable("tabla_Vertices_sup")
    Dim tablaPC As New DataTable("tabla_PC")

    Dim verPerfil As Boolean = False
    ''' <summary>
    ''' Field initializers run when Form1 is constructed, so one Form_vistaPerfil instance exists
    ''' for each Form1 from the start.
    ''' </summary>
    Dim formVista As New Form_vistaPerfil

#End Region

    ''' <summary>
    ''' InitializeComponent must run before any of the form's designer controls are used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees the base Dispose still runs even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms

End Class
