' Declares the fields behind a Windows Forms window: the components container, a tooltip, menu and
' toolbar items, labels, buttons, check boxes, data grids with their text columns, and private
' state made of strings, a Double, an Integer, a log object and seven DataColumn/DataRow pairs.
' The class holds no methods. Every field starts as Nothing, or zero for the numeric ones, until
' something assigns it. Controls are declared Friend WithEvents so that Handles clauses can attach
' event handlers to whatever object a field currently holds.
Imports System.IO.Ports
Imports System.Threading
Imports System.Math

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Under the usual Windows Forms designer pattern, this container gathers non-control
    ''' components such as tooltips so they can be disposed together with the form. It stays Nothing
    ''' until it is created.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' A ToolTip is a component rather than a control, so it does not appear in the form's Controls
    ''' collection.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents means that assigning a new object to one of these fields detaches handlers bound
    ''' with Handles from the old object and attaches them to the new one. Setting a field to
    ''' Nothing stops those events from firing.
    ''' </summary>
    Friend WithEvents ToolStripIdioma As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripInformaciónLicencias As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripZoomVentana As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label37 As System.Windows.Forms.Label
    ''' <summary>
    ''' The tlp3_, tlp4_ and tlp6_ valConexion labels follow one naming pattern with a different
    ''' numeric prefix. The prefix alone does not decide which panel holds each label; the
    ''' Controls.Add calls do.
    ''' </summary>
    Friend WithEvents tlp4_valConexion As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tlp3_valConexion As System.Windows.Forms.Label
    Friend WithEvents tlp1Info As System.Windows.Forms.Label
    Friend WithEvents botonTLP1info As System.Windows.Forms.Button
    Friend WithEvents botonTLP1gps3 As System.Windows.Forms.Button
    Friend WithEvents tlp6valGPS3 As System.Windows.Forms.Label
    ''' <summary>
    ''' Only one TableLayoutPanel field is declared here, although labels and buttons with other tlp
    ''' prefixes exist. Cell placement is set when children are added, not by field names.
    ''' </summary>
    Friend WithEvents TableLayout6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents labtl6_1 As System.Windows.Forms.Label
    Friend WithEvents labtl6_2 As System.Windows.Forms.Label
    Friend WithEvents tlp6_valEthSerie As System.Windows.Forms.Label
    Friend WithEvents tlp6_valSat As System.Windows.Forms.Label
    Friend WithEvents tlp6_valEstado As System.Windows.Forms.Label
    Friend WithEvents tlp6_valX As System.Windows.Forms.Label
    Friend WithEvents tlp6_valY As System.Windows.Forms.Label
    Friend WithEvents labtl6_3 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents tlp6_valElev As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents tlp6_valConexion As System.Windows.Forms.Label
    Friend WithEvents ToolStripLabel_GPS3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolconfigCajon As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlp5checkCajon As System.Windows.Forms.CheckBox
    Friend WithEvents tlp5checkEje As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' gridInf, gridSup, gridGPS, gridPC and gridV1 to gridV4 are separate DataGridView instances.
    ''' Each has its own column set, rows and selection state.
    ''' </summary>
    Friend WithEvents gridInf As System.Windows.Forms.DataGridView
    Friend WithEvents gridSup As System.Windows.Forms.DataGridView
    Friend WithEvents gridGPS As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripVerTablaDatos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Toolvisualizartablas As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripVisualizarTablaDeDatosCompleta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlp5checkVerBloqueDatos As System.Windows.Forms.CheckBox
    Friend WithEvents gridV1 As System.Windows.Forms.DataGridView
    Friend WithEvents gridV2 As System.Windows.Forms.DataGridView
    Friend WithEvents gridV3 As System.Windows.Forms.DataGridView
    Friend WithEvents gridV4 As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' A ContextMenuStrip is shown only on controls whose ContextMenuStrip property refers to it.
    ''' Which menu items it contains depends on its Items collection, not on where the fields are
    ''' declared.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PKinf As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PKsup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Distinf As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Distsup As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The column fields are numbered with gaps and mixed with Column1 to Column3 and columna0. The
    ''' grid that owns each column is fixed by the Columns.Add or AddRange call. A
    ''' DataGridViewColumn can belong to only one grid at a time.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolIncrementGiro As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolGrabacion As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Angrota As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Toolpilotes As System.Windows.Forms.ToolStripButton
    Friend WithEvents gridPC As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn22 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolconfigReferencias As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn25 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents columna0 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolVerPerfil As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlp5checkCajonTeorico As System.Windows.Forms.CheckBox
    Friend WithEvents tlp5checkCajonFondeado As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripCajon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripReferencias As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripPuntosControl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripVerFondeo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlp5checkVerVertices As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents centrarV1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents centrarV2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents centrarV3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents centrarV4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents centrarCentro As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cabecera As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Holds a cLog reference that stays Nothing until assigned. Any member access through it
    ''' before then raises NullReferenceException.
    ''' </summary>
    Private oLog As cLog
    ''' <summary>
    ''' Starts at 0, which is also the first index of a zero-based collection. The default value
    ''' alone therefore cannot signal that nothing has been captured yet.
    ''' </summary>
    Private IndexPuntcapturado As Integer
    ''' <summary>
    ''' frase0 to frase31 are 32 separate String fields, not an array, so they cannot be indexed in
    ''' a loop. Each starts as Nothing. VB string concatenation treats Nothing as an empty string,
    ''' but calling a method on an unassigned field throws.
    ''' </summary>
    Private frase0 As String
    Private frase1 As String
    Private frase2 As String
    Private frase3 As String
    Private frase4 As String
    Private frase5 As String
    Private frase6 As String
    Private frase7 As String
    Private frase8 As String
    Private frase9 As String
    Private frase10 As String
    Private frase11 As String
    Private frase12 As String
    Private frase13 As String
    Private frase14 As String
    Private frase15 As String
    Private frase16 As String
    Private frase17 As String
    Private frase18 As String
    Private frase19 As String
    Private frase20 As String
    Private frase21 As String
    Private frase22 As String
    Private frase23 As String
    Private frase24 As String
    Private frase25 As String
    Private frase26 As String
    Private frase27 As String
    Private frase28 As String
    Private frase29 As String
    Private frase30 As String
    Private frase31 As String
    ''' <summary>
    ''' Three status strings, one per numeric suffix 1 to 3. Like the frase fields, they are Nothing
    ''' until first assigned.
    ''' </summary>
    Private ssEstadoGPS1 As String
    Private ssEstadoGPS2 As String
    Private ssEstadoGPS3 As String
    ''' <summary>
    ''' A Double that defaults to 0.0. Any comparison made before the first assignment is measured
    ''' against 0, not against a stored reading.
    ''' </summary>
    Private rumboanterior As Double
    ''' <summary>
    ''' Seven column/row pairs follow, with suffixes GPS, Vinf, Vsup, PC, V, G and C. Each field
    ''' keeps only the most recent DataColumn or DataRow assigned to it. Reassigning the field does
    ''' not remove the earlier object from any table it was added to.
    ''' </summary>
    Private colDT_GPS As System.Data.DataColumn
    ''' <summary>
    ''' A DataRow from DataTable.NewRow takes that table's schema but does not appear in Rows until
    ''' Rows.Add is called. Holding it here keeps that reference reachable between uses.
    ''' </summary>
    Private filDT_GPS As System.Data.DataRow
    Private colDT_Vinf As System.Data.DataColumn
    Private filDT_Vinf As System.Data.DataRow
    Private colDT_Vsup As System.Data.DataColumn
    Private filDT_Vsup As System.Data.DataRow
    Private colDT_PC As System.Data.DataColumn
    Private filDT_PC As System.Data.DataRow
    ''' <summary>
    ''' The plain V suffix is a separate pair from Vinf and Vsup, so updating one of these fields
    ''' leaves the others unchanged.
    ''' </summary>
    Private colDT_V As System.Data.DataColumn
    Private filDT_V As System.Data.DataRow
    Private colDT_G As System.Data.DataColumn
    Private filDT_G As System.Data.DataRow
    Private colDT_C As System.Data.DataColumn
    ''' <summary>
    ''' The last pair, like the others, is Nothing until assigned, so reading its members before a
    ''' row is created throws NullReferenceException.
    ''' </summary>
    Private filDT_C As System.Data.DataRow
End Class
