' Builds the in-memory tables behind the form's vertex, control-point and GPS grids, and shows or
' hides a profile view window. Each inicializaTabla_ method adds text columns to one table field,
' then placeholder rows, either a fixed set of labels or one row per active control point. Only
' the inf, sup and PC tables are bound to a grid and formatted here; tablaV, tablaG and tablaC are
' only filled. Columns are never cleared first, so calling a method a second time on the same
' table fails because the column names already exist. ToolVerPerfil_Click and
' rut_redimensiona_VerPerfil share the verPerfil flag, which decides whether formVista is placed
' and shown or hidden.
Imports System.Math
Imports forms = System.Windows.Forms

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Instanciación Barra de Estado y ToolTip informativo"

    ''' <summary>
    ''' Signature for a method that takes one string and returns nothing, the delegate shape
    ''' Control.Invoke needs to pass a string to a routine on the form's UI thread.
    ''' </summary>
    Delegate Sub StringArgReturningVoidDelegate(ByVal datos As String)

#End Region

#Region "Variables"

    'Controles de la forma

    'Variables para manejar las tablas de datos

    'variables para formas

#End Region

#Region "Inicializadores tablas de datos"

    ''' <summary>
    ''' Gives tablaVinf six columns and four rows labelled V1 inf. to V4 inf., then binds it to
    ''' gridInf and styles the columns. The field colDT_Vinf is reused, and each New makes a
    ''' separate column, so after the method it holds only the last column, "dif. Cota".
    ''' </summary>
    Private Sub inicializaTabla_gridVertices_inf()

        'Field nombre de Columna inf
        colDT_Vinf = New System.Data.DataColumn()
        ' Every column is String typed, so any number later written into these cells is held as
        ' text and must be parsed before use in arithmetic.
        colDT_Vinf.DataType = System.Type.GetType("System.String")
        colDT_Vinf.ColumnName = "Vértice"
        colDT_Vinf.ReadOnly = False
        colDT_Vinf.Unique = False
        ' Columns take indexes in the order they are added, and both Item(n) and Columns(n) below
        ' rely on it: Vértice 0, PK 1, dif. PK 2, Dist. Eje 3, Cota Abs. 4, dif. Cota 5.
        tablaVinf.Columns.Add(colDT_Vinf)

        'Field valor Punto Kilometrico inf
        colDT_Vinf = New System.Data.DataColumn()
        colDT_Vinf.DataType = System.Type.GetType("System.String")
        colDT_Vinf.ColumnName = "PK"
        colDT_Vinf.ReadOnly = False
        colDT_Vinf.Unique = False
        tablaVinf.Columns.Add(colDT_Vinf)

        'Field valor dif. Punto Kilometrico inf
        colDT_Vinf = New System.Data.DataColumn()
        colDT_Vinf.DataType = System.Type.GetType("System.String")
        colDT_Vinf.ColumnName = "dif. PK"
        colDT_Vinf.ReadOnly = False
        colDT_Vinf.Unique = False
        tablaVinf.Columns.Add(colDT_Vinf)

        'Field valor Distancia Inclinada inf
        colDT_Vinf = New System.Data.DataColumn()
        colDT_Vinf.DataType = System.Type.GetType("System.String")
        colDT_Vinf.ColumnName = "Dist. Eje"
        colDT_Vinf.ReadOnly = False
        colDT_Vinf.Unique = False
        tablaVinf.Columns.Add(colDT_Vinf)

        'Field valor Cota Absoluta inf
        colDT_Vinf = New System.Data.DataColumn()
        colDT_Vinf.DataType = System.Type.GetType("System.String")
        colDT_Vinf.ColumnName = "Cota Abs."
        colDT_Vinf.ReadOnly = False
        colDT_Vinf.Unique = False
        tablaVinf.Columns.Add(colDT_Vinf)

        'Field valor diferencia de Cota inf
        colDT_Vinf = New System.Data.DataColumn()
        colDT_Vinf.DataType = System.Type.GetType("System.String")
        colDT_Vinf.ColumnName = "dif. Cota"
        colDT_Vinf.ReadOnly = False
        colDT_Vinf.Unique = False
        tablaVinf.Columns.Add(colDT_Vinf)

        'Lleno la grilla
        filDT_Vinf = tablaVinf.NewRow
        ' NewRow returns a detached row with the table's six-column schema, which is why all
        ' columns must be added first. Index 0 holds the label; indexes 1 to 5 get a single space,
        ' so the cells hold a string rather than DBNull.
        filDT_Vinf.Item(0) = "V1 inf." 'Columna Vértices
        filDT_Vinf.Item(1) = " "
        filDT_Vinf.Item(2) = " "
        filDT_Vinf.Item(3) = " "
        filDT_Vinf.Item(4) = " "
        filDT_Vinf.Item(5) = " "

        ' Only Rows.Add attaches the row to the table. Rows keep their add order, so row 0 is V1
        ' and row 3 is V4.
        tablaVinf.Rows.Add(filDT_Vinf)

        filDT_Vinf = tablaVinf.NewRow
        filDT_Vinf.Item(0) = "V2 inf."
        filDT_Vinf.Item(1) = " "
        filDT_Vinf.Item(2) = " "
        filDT_Vinf.Item(3) = " "
        filDT_Vinf.Item(4) = " "
        filDT_Vinf.Item(5) = " "

        tablaVinf.Rows.Add(filDT_Vinf)

        filDT_Vinf = tablaVinf.NewRow
        filDT_Vinf.Item(0) = "V3 inf."
        filDT_Vinf.Item(1) = " "
        filDT_Vinf.Item(2) = " "
        filDT_Vinf.Item(3) = " "
        filDT_Vinf.Item(4) = " "
        filDT_Vinf.Item(5) = " "

        tablaVinf.Rows.Add(filDT_Vinf)

        filDT_Vinf = tablaVinf.NewRow
        filDT_Vinf.Item(0) = "V4 inf."
        filDT_Vinf.Item(1) = " "
        filDT_Vinf.Item(2) = " "
        filDT_Vinf.Item(3) = " "
        filDT_Vinf.Item(4) = " "
        filDT_Vinf.Item(5) = " "

        tablaVinf.Rows.Add(filDT_Vinf)

        'Dar formato a la GRILLA
        gridInf.DataSource = tablaVinf

        ' Columns(n) exists only after the grid has generated its columns from the bound table, so
        ' widths and styles must come after the DataSource line. The label column is 60 pixels and
        ' each value column 70, 410 pixels for the six columns.
        gridInf.Columns(0).Width = 60
        gridInf.Columns(1).Width = 70
        gridInf.Columns(2).Width = 70
        gridInf.Columns(3).Width = 70
        gridInf.Columns(4).Width = 70
        gridInf.Columns(5).Width = 70

        ' The label column is left aligned and the five value columns right aligned, so numbers of
        ' different lengths line up on their last digit.
        gridInf.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft 'Alineación Izquierda -Vértice
        gridInf.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'Alineación derecha -PK
        gridInf.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'Alineación derecha-dif.PK
        gridInf.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'Alineación derecha -dist.eje
        gridInf.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'Alineación derecha -cota 
        gridInf.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'Alineación derecha-dif.cota

        'change the background color of the first column
        gridInf.Columns(0).DefaultCellStyle.BackColor = Color.Gainsboro
        ' With the selection color equal to the normal background, a selected label cell looks the
        ' same as an unselected one.
        gridInf.Columns(0).DefaultCellStyle.SelectionBackColor = Color.Gainsboro

        ' The value columns also use white when selected, so clicking a cell does not change its
        ' background.
        gridInf.Columns(1).DefaultCellStyle.SelectionBackColor = Color.White
        gridInf.Columns(2).DefaultCellStyle.SelectionBackColor = Color.White
        gridInf.Columns(3).DefaultCellStyle.SelectionBackColor = Color.White
        gridInf.Columns(4).DefaultCellStyle.SelectionBackColor = Color.White
        gridInf.Columns(5).DefaultCellStyle.SelectionBackColor = Color.White

    End Sub

    ''' <summary>
    ''' Builds tablaVsup the same way as tablaVinf: same six column names and order, four rows V1
    ''' sup. to V4 sup., bound to gridSup. Because the layouts match, the same column and row
    ''' indexes address the same quantity and vertex in either table.
    ''' </summary>
    Private Sub inicializaTabla_gridVertices_sup()

        'Field nombre de Columna sup
        colDT_Vsup = New System.Data.DataColumn()
        colDT_Vsup.DataType = System.Type.GetType("System.String")
        colDT_Vsup.ColumnName = "Vértice"
        colDT_Vsup.ReadOnly = False
        colDT_Vsup.Unique = False
        tablaVsup.Columns.Add(colDT_Vsup)

        'Field valor Punto Kilometrico
        colDT_Vsup = New System.Data.DataColumn()
        colDT_Vsup.DataType = System.Type.GetType("System.String")
        colDT_Vsup.ColumnName = "PK"
        colDT_Vsup.ReadOnly = False
        colDT_Vsup.Unique = False
        tablaVsup.Columns.Add(colDT_Vsup)

        'Field valor dif. Punto Kilometrico
        colDT_Vsup = New System.Data.DataColumn()
        colDT_Vsup.DataType = System.Type.GetType("System.String")
        colDT_Vsup.ColumnName = "dif. PK"
        colDT_Vsup.ReadOnly = False
        colDT_Vsup.Unique = False
        tablaVsup.Columns.Add(colDT_Vsup)

        'Field valor Distancia Inclinada
        colDT_Vsup = New System.Data.DataColumn()
        colDT_Vsup.DataType = System.Type.GetType("System.String")
        colDT_Vsup.ColumnName = "Dist. Eje"
        colDT_Vsup.ReadOnly = False
        colDT_Vsup.Unique = False
        tablaVsup.Columns.Add(colDT_Vsup)

        'Field valor Cota Absoluta
        colDT_Vsup = New System.Data.DataColumn()
        colDT_Vsup.DataType = System.Type.GetType("System.String")
        colDT_Vsup.ColumnName = "Cota Abs."
        colDT_Vsup.ReadOnly = False
        colDT_Vsup.Unique = False
        tablaVsup.Columns.Add(colDT_Vsup)

        'Field valor diferencia de Cota
        colDT_Vsup = New System.Data.DataColumn()
        colDT_Vsup.DataType = System.Type.GetType("System.String")
        colDT_Vsup.ColumnName = "dif. Cota"
        colDT_Vsup.ReadOnly = False
        colDT_Vsup.Unique = False
        tablaVsup.Columns.Add(colDT_Vsup)

        'Lleno la grilla
        filDT_Vsup = tablaVsup.NewRow
        ' The labels end in a period here and in the inf table. The combined vertex table further
        ' down uses labels without the period, so code that matches rows by label text must use
        ' the form of the table it reads.
        filDT_Vsup.Item(0) = "V1 sup." 'Columna Vértices
        filDT_Vsup.Item(1) = " "
        filDT_Vsup.Item(2) = " "
        filDT_Vsup.Item(3) = " "
        filDT_Vsup.Item(4) = " "
        filDT_Vsup.Item(5) = " "

        tablaVsup.Rows.Add(filDT_Vsup)

        filDT_Vsup = tablaVsup.NewRow
        filDT_Vsup.Item(0) = "V2 sup."
        filDT_Vsup.Item(1) = " "
        filDT_Vsup.Item(2) = " "
        filDT_Vsup.Item(3) = " "
        filDT_Vsup.Item(4) = " "
        filDT_Vsup.Item(5) = " "

        tablaVsup.Rows.Add(filDT_Vsup)

        filDT_Vsup = tablaVsup.NewRow
        filDT_Vsup.Item(0) = "V3 sup."
        filDT_Vsup.Item(1) = " "
        filDT_Vsup.Item(2) = " "
        filDT_Vsup.Item(3) = " "
        filDT_Vsup.Item(4) = " "
        filDT_Vsup.Item(5) = " "

        tablaVsup.Rows.Add(filDT_Vsup)

        filDT_Vsup = tablaVsup.NewRow
        filDT_Vsup.Item(0) = "V4 sup."
        filDT_Vsup.Item(1) = " "
        filDT_Vsup.Item(2) = " "
        filDT_Vsup.Item(3) = " "
        filDT_Vsup.Item(4) = " "
        filDT_Vsup.Item(5) = " "

        tablaVsup.Rows.Add(filDT_Vsup)

        'Dar formato a la GRILLA
        gridSup.DataSource = tablaVsup

        gridSup.Columns(0).Width = 60
        gridSup.Columns(1).Width = 70
        gridSup.Columns(2).Width = 70
        gridSup.Columns(3).Width = 70
        gridSup.Columns(4).Width = 70
        gridSup.Columns(5).Width = 70

        gridSup.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft 'Alineación Izquierda -Vértice
        gridSup.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'Alineación derecha -PK
        gridSup.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'Alineación derecha-dif.PK
        gridSup.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'Alineación derecha -dist.eje
        gridSup.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'Alineación derecha -cota 
        gridSup.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'Alineación derecha-dif.cota

        'change the background color of the first column
        gridSup.Columns(0).DefaultCellStyle.BackColor = Color.Gainsboro
        gridSup.Columns(0).DefaultCellStyle.SelectionBackColor = Color.Gainsboro

        gridSup.Columns(1).DefaultCellStyle.SelectionBackColor = Color.White
        gridSup.Columns(2).DefaultCellStyle.SelectionBackColor = Color.White
        gridSup.Columns(3).DefaultCellStyle.SelectionBackColor = Color.White
        gridSup.Columns(4).DefaultCellStyle.SelectionBackColor = Color.White
        gridSup.Columns(5).DefaultCellStyle.SelectionBackColor = Color.White

    End Sub
    ''' <summary>
    ''' Builds tablaPC with four columns and one row per active control point in
    ''' oCajon.ListaPuntosControl, then binds it to gridPC. Unlike the vertex tables there are no
    ''' dif. columns, and the height column is named "Cota Abs" with no period.
    ''' </summary>
    Private Sub inicializaTabla_gridPC()

        'Field nombre de Columna 
        colDT_PC = New System.Data.DataColumn()
        colDT_PC.DataType = System.Type.GetType("System.String")
        colDT_PC.ColumnName = "PC"
        colDT_PC.ReadOnly = False
        colDT_PC.Unique = False
        tablaPC.Columns.Add(colDT_PC)

        'Field valor Punto Kilometrico
        colDT_PC = New System.Data.DataColumn()
        colDT_PC.DataType = System.Type.GetType("System.String")
        colDT_PC.ColumnName = "PK"
        colDT_PC.ReadOnly = False
        colDT_PC.Unique = False
        tablaPC.Columns.Add(colDT_PC)

        'Field valor Distancia Inclinada
        colDT_PC = New System.Data.DataColumn()
        colDT_PC.DataType = System.Type.GetType("System.String")
        colDT_PC.ColumnName = "Dist. Eje"
        colDT_PC.ReadOnly = False
        colDT_PC.Unique = False
        tablaPC.Columns.Add(colDT_PC)

        'Field valor Cota Absoluta
        colDT_PC = New System.Data.DataColumn()
        colDT_PC.DataType = System.Type.GetType("System.String")
        colDT_PC.ColumnName = "Cota Abs"
        colDT_PC.ReadOnly = False
        colDT_PC.Unique = False
        tablaPC.Columns.Add(colDT_PC)

        'Lleno la grilla
        For i As Integer = 1 To oCajon.ListaPuntosControl.Count
            ' Items are read at positions 1 through Count; an empty list adds no rows and the grid
            ' shows only headers. Inactive points are skipped, so grid row numbers need not match
            ' list positions: if item 2 is inactive, item 3 becomes grid row 1.
            If oCajon.ListaPuntosControl.Item(i).activado = True Then
                'Lleno la grilla
                filDT_PC = tablaPC.NewRow
                ' The point's nombre becomes the row label; indexes 1 to 3 (PK, Dist. Eje, Cota
                ' Abs) are left as single spaces.
                filDT_PC.Item(0) = oCajon.ListaPuntosControl.Item(i).nombre  'Columna Nombre PC
                filDT_PC.Item(1) = " " 'Columna PK
                filDT_PC.Item(2) = " " 'Columna dist. Eje
                filDT_PC.Item(3) = " " 'Columna Cota

                ' The rows are added before the table is bound, so the grid shows all active
                ' points as soon as DataSource is set.
                tablaPC.Rows.Add(filDT_PC)
            End If
        Next

        're-acomodo gridPCiteración cuando ya las columnas estan creadas
        gridPC.DataSource = tablaPC
        ' As in the vertex grids, column indexes are valid only after binding: 0 name, 1 PK, 2
        ' Dist. Eje, 3 Cota Abs.
        gridPC.Columns(0).Width = 60
        gridPC.Columns(1).Width = 70
        gridPC.Columns(2).Width = 70
        gridPC.Columns(3).Width = 70

        gridPC.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft 'Alineación Izquierda -Nombre PC
        gridPC.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'Alineación derecha -PK
        gridPC.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'Alineación derecha-dist eje
        gridPC.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight 'Alineación derecha -cota PC

        'change the background color of the first column
        gridPC.Columns(0).DefaultCellStyle.BackColor = Color.Gainsboro
        ' Only gridPC sets this mode. A click on a row header selects the whole row, and a click
        ' on a cell selects just that cell.
        gridPC.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
        ' With these colors, selecting a whole row through its header still leaves every cell at
        ' its normal background.
        gridPC.Columns(0).DefaultCellStyle.SelectionBackColor = Color.Gainsboro
        gridPC.Columns(1).DefaultCellStyle.SelectionBackColor = Color.White
        gridPC.Columns(2).DefaultCellStyle.SelectionBackColor = Color.White
        gridPC.Columns(3).DefaultCellStyle.SelectionBackColor = Color.White

    End Sub
    ''' <summary>
    ''' Fills tablaV with eight columns, three coordinates, a distance and chainage values, and nine
    ''' fixed rows. Rows 0 to 3 are V1 sup to V4 sup, rows 4 to 7 are V1 inf to V4 inf, and row 8 is
    ''' Centro. The table is not bound to any grid in this method.
    ''' </summary>
    Private Sub inicializaTabla_gridVertices_ext()

        'Field nombre Columna Vértice -> en tablaV (definida en OPERACION CAJON)
        colDT_V = New System.Data.DataColumn()
        colDT_V.DataType = System.Type.GetType("System.String")
        colDT_V.ColumnName = "Vértice"
        colDT_V.ReadOnly = False
        colDT_V.Unique = False
        ' Column order fixes the indexes used below: Vértice 0, X 1, Y 2, Z 3, Distancia 4, PK 5,
        ' dif. PK 6, dif. Cota 7.
        tablaV.Columns.Add(colDT_V)

        'Field valor Coordenada X
        colDT_V = New System.Data.DataColumn()
        colDT_V.DataType = System.Type.GetType("System.String")
        colDT_V.ColumnName = "X"
        colDT_V.ReadOnly = False
        colDT_V.Unique = False
        tablaV.Columns.Add(colDT_V)

        'Field valor Coordenada Y
        colDT_V = New System.Data.DataColumn()
        colDT_V.DataType = System.Type.GetType("System.String")
        colDT_V.ColumnName = "Y"
        colDT_V.ReadOnly = False
        colDT_V.Unique = False
        tablaV.Columns.Add(colDT_V)

        'Field valor Coordenada Z
        colDT_V = New System.Data.DataColumn()
        colDT_V.DataType = System.Type.GetType("System.String")
        colDT_V.ColumnName = "Z"
        colDT_V.ReadOnly = False
        colDT_V.Unique = False
        tablaV.Columns.Add(colDT_V)

        'Field valor Distancia
        colDT_V = New System.Data.DataColumn()
        colDT_V.DataType = System.Type.GetType("System.String")
        colDT_V.ColumnName = "Distancia"
        colDT_V.ReadOnly = False
        colDT_V.Unique = False
        tablaV.Columns.Add(colDT_V)

        'Field valor Punto Kilometrico
        colDT_V = New System.Data.DataColumn()
        colDT_V.DataType = System.Type.GetType("System.String")
        colDT_V.ColumnName = "PK"
        colDT_V.ReadOnly = False
        colDT_V.Unique = False
        tablaV.Columns.Add(colDT_V)

        'Field valor dif. Punto Kilometrico
        colDT_V = New System.Data.DataColumn()
        colDT_V.DataType = System.Type.GetType("System.String")
        colDT_V.ColumnName = "dif. PK"
        colDT_V.ReadOnly = False
        colDT_V.Unique = False
        tablaV.Columns.Add(colDT_V)

        'Field valor diferencia de Cota
        colDT_V = New System.Data.DataColumn()
        colDT_V.DataType = System.Type.GetType("System.String")
        colDT_V.ColumnName = "dif. Cota"
        colDT_V.ReadOnly = False
        colDT_V.Unique = False
        tablaV.Columns.Add(colDT_V)

        'Lleno la grilla
        filDT_V = tablaV.NewRow
        ' Each row sets all eight indexes 0 to 7, matching the eight columns added above.
        filDT_V.Item(0) = "V1 sup" 'Columna Vértice
        filDT_V.Item(1) = " " 'Columna X
        filDT_V.Item(2) = " " 'Columna Y
        filDT_V.Item(3) = " " 'Columna Z
        filDT_V.Item(4) = " "  'Columna Distancia
        filDT_V.Item(5) = " "  'Columna PK
        filDT_V.Item(6) = " " 'Columna dif. PK
        filDT_V.Item(7) = " " 'Columna dif. Cota

        tablaV.Rows.Add(filDT_V)

        filDT_V = tablaV.NewRow
        filDT_V.Item(0) = "V2 sup"
        filDT_V.Item(1) = " "
        filDT_V.Item(2) = " "
        filDT_V.Item(3) = " "
        filDT_V.Item(4) = " "
        filDT_V.Item(5) = " "
        filDT_V.Item(6) = " "
        filDT_V.Item(7) = " "

        tablaV.Rows.Add(filDT_V)

        filDT_V = tablaV.NewRow
        filDT_V.Item(0) = "V3 sup"
        filDT_V.Item(1) = " "
        filDT_V.Item(2) = " "
        filDT_V.Item(3) = " "
        filDT_V.Item(4) = " "
        filDT_V.Item(5) = " "
        filDT_V.Item(6) = " "
        filDT_V.Item(7) = " "

        tablaV.Rows.Add(filDT_V)

        filDT_V = tablaV.NewRow
        filDT_V.Item(0) = "V4 sup"
        filDT_V.Item(1) = " "
        filDT_V.Item(2) = " "
        filDT_V.Item(3) = " "
        filDT_V.Item(4) = " "
        filDT_V.Item(5) = " "
        filDT_V.Item(6) = " "
        filDT_V.Item(7) = " "

        tablaV.Rows.Add(filDT_V)

        filDT_V = tablaV.NewRow
        ' The inf rows follow the four sup rows, so V1 inf is row 4, not row 0 as in tablaVinf.
        filDT_V.Item(0) = "V1 inf" 'Columna Vértice
        filDT_V.Item(1) = " " 'Columna X
        filDT_V.Item(2) = " " 'Columna Y
        filDT_V.Item(3) = " " 'Columna Z
        filDT_V.Item(4) = " "  'Columna Distancia
        filDT_V.Item(5) = " "  'Columna PK
        filDT_V.Item(6) = " " 'Columna dif. PK
        filDT_V.Item(7) = " " 'Columna dif. Cota

        tablaV.Rows.Add(filDT_V)

        filDT_V = tablaV.NewRow
        filDT_V.Item(0) = "V2 inf"
        filDT_V.Item(1) = " "
        filDT_V.Item(2) = " "
        filDT_V.Item(3) = " "
        filDT_V.Item(4) = " "
        filDT_V.Item(5) = " "
        filDT_V.Item(6) = " "
        filDT_V.Item(7) = " "

        tablaV.Rows.Add(filDT_V)

        filDT_V = tablaV.NewRow
        filDT_V.Item(0) = "V3 inf"
        filDT_V.Item(1) = " "
        filDT_V.Item(2) = " "
        filDT_V.Item(3) = " "
        filDT_V.Item(4) = " "
        filDT_V.Item(5) = " "
        filDT_V.Item(6) = " "
        filDT_V.Item(7) = " "

        tablaV.Rows.Add(filDT_V)


        filDT_V = tablaV.NewRow
        filDT_V.Item(0) = "V4 inf"
        filDT_V.Item(1) = " "
        filDT_V.Item(2) = " "
        filDT_V.Item(3) = " "
        filDT_V.Item(4) = " "
        filDT_V.Item(5) = " "
        filDT_V.Item(6) = " "
        filDT_V.Item(7) = " "

        tablaV.Rows.Add(filDT_V)

        filDT_V = tablaV.NewRow
        ' Centro is added last, so it is row 8, after both groups of four vertices.
        filDT_V.Item(0) = "Centro" 'Columna Vértice
        filDT_V.Item(1) = " " 'Columna X
        filDT_V.Item(2) = " " 'Columna Y
        filDT_V.Item(3) = " " 'Columna Z
        filDT_V.Item(4) = " "  'Columna Distancia
        filDT_V.Item(5) = " "  'Columna PK
        filDT_V.Item(6) = " " 'Columna dif. PK
        filDT_V.Item(7) = " " 'Columna dif. Cota

        tablaV.Rows.Add(filDT_V)

    End Sub
    ''' <summary>
    ''' Fills tablaG with six columns, the label, X, Y, Z, Distancia and PK, and three fixed rows
    ''' GPS 1 to GPS 3 (rows 0 to 2). It is not bound to a grid here.
    ''' </summary>
    Private Sub inicializaTabla_gridGPS_ext()

        'Field nombre de Columna GPS
        colDT_G = New System.Data.DataColumn()
        colDT_G.DataType = System.Type.GetType("System.String")
        colDT_G.ColumnName = "GPS"
        colDT_G.ReadOnly = False
        colDT_G.Unique = False
        tablaG.Columns.Add(colDT_G)

        'Field valor Coordenada X
        colDT_G = New System.Data.DataColumn()
        colDT_G.DataType = System.Type.GetType("System.String")
        colDT_G.ColumnName = "X"
        colDT_G.ReadOnly = False
        colDT_G.Unique = False
        tablaG.Columns.Add(colDT_G)

        'Field valor Coordenada Y
        colDT_G = New System.Data.DataColumn()
        colDT_G.DataType = System.Type.GetType("System.String")
        colDT_G.ColumnName = "Y"
        colDT_G.ReadOnly = False
        colDT_G.Unique = False
        tablaG.Columns.Add(colDT_G)

        'Field valor Coordenada Z
        colDT_G = New System.Data.DataColumn()
        colDT_G.DataType = System.Type.GetType("System.String")
        colDT_G.ColumnName = "Z"
        colDT_G.ReadOnly = False
        colDT_G.Unique = False
        tablaG.Columns.Add(colDT_G)

        'Field valor Distancia
        colDT_G = New System.Data.DataColumn()
        colDT_G.DataType = System.Type.GetType("System.String")
        colDT_G.ColumnName = "Distancia"
        colDT_G.ReadOnly = False
        colDT_G.Unique = False
        tablaG.Columns.Add(colDT_G)

        'Field valor Punto Kilometrico
        colDT_G = New System.Data.DataColumn()
        colDT_G.DataType = System.Type.GetType("System.String")
        colDT_G.ColumnName = "PK"
        colDT_G.ReadOnly = False
        colDT_G.Unique = False
        tablaG.Columns.Add(colDT_G)

        'Lleno la grilla
        filDT_G = tablaG.NewRow
        ' The label goes in index 0, the column named "GPS"; indexes 1 to 5 hold single spaces.
        filDT_G.Item(0) = "GPS 1" 'Columna Vértice
        filDT_G.Item(1) = " " 'Columna X
        filDT_G.Item(2) = " " 'Columna Y
        filDT_G.Item(3) = " " 'Columna Z
        filDT_G.Item(4) = " "  'Columna Distancia
        filDT_G.Item(5) = " "  'Columna PK

        tablaG.Rows.Add(filDT_G)

        filDT_G = tablaG.NewRow
        filDT_G.Item(0) = "GPS 2"
        filDT_G.Item(1) = " "
        filDT_G.Item(2) = " "
        filDT_G.Item(3) = " "
        filDT_G.Item(4) = " "
        filDT_G.Item(5) = " "

        tablaG.Rows.Add(filDT_G)

        filDT_G = tablaG.NewRow
        filDT_G.Item(0) = "GPS 3"
        filDT_G.Item(1) = " "
        filDT_G.Item(2) = " "
        filDT_G.Item(3) = " "
        filDT_G.Item(4) = " "
        filDT_G.Item(5) = " "

        tablaG.Rows.Add(filDT_G)


    End Sub
    ''' <summary>
    ''' Fills tablaC with the same six-column layout as tablaG, but with one row per active control
    ''' point, filtered and ordered the same way as in tablaPC. While the list is unchanged between
    ''' the two calls, row n of tablaC and row n of tablaPC refer to the same point.
    ''' </summary>
    Private Sub inicializaTabla_gridPC_ext()

        'Field nombre de Columna PC
        colDT_C = New System.Data.DataColumn()
        colDT_C.DataType = System.Type.GetType("System.String")
        colDT_C.ColumnName = "PC"
        colDT_C.ReadOnly = False
        colDT_C.Unique = False
        tablaC.Columns.Add(colDT_C)

        'Field valor Coordenada X
        colDT_C = New System.Data.DataColumn()
        colDT_C.DataType = System.Type.GetType("System.String")
        colDT_C.ColumnName = "X"
        colDT_C.ReadOnly = False
        colDT_C.Unique = False
        tablaC.Columns.Add(colDT_C)

        'Field valor Coordenada Y
        colDT_C = New System.Data.DataColumn()
        colDT_C.DataType = System.Type.GetType("System.String")
        colDT_C.ColumnName = "Y"
        colDT_C.ReadOnly = False
        colDT_C.Unique = False
        tablaC.Columns.Add(colDT_C)

        'Field valor Coordenada Z
        colDT_C = New System.Data.DataColumn()
        colDT_C.DataType = System.Type.GetType("System.String")
        colDT_C.ColumnName = "Z"
        colDT_C.ReadOnly = False
        colDT_C.Unique = False
        tablaC.Columns.Add(colDT_C)

        'Field valor Distancia
        colDT_C = New System.Data.DataColumn()
        colDT_C.DataType = System.Type.GetType("System.String")
        colDT_C.ColumnName = "Distancia"
        colDT_C.ReadOnly = False
        colDT_C.Unique = False
        tablaC.Columns.Add(colDT_C)

        'Field valor Punto Kilometrico
        colDT_C = New System.Data.DataColumn()
        colDT_C.DataType = System.Type.GetType("System.String")
        colDT_C.ColumnName = "PK"
        colDT_C.ReadOnly = False
        colDT_C.Unique = False
        tablaC.Columns.Add(colDT_C)

        'Lleno la grilla
        For i As Integer = 1 To oCajon.ListaPuntosControl.Count
            ' As in the PC grid, only points with activado True get a row, and an empty list
            ' leaves the table with columns and no rows.
            If oCajon.ListaPuntosControl.Item(i).activado = True Then
                'Lleno la grilla
                filDT_C = tablaC.NewRow
                filDT_C.Item(0) = oCajon.ListaPuntosControl.Item(i).nombre 'Columna Vértice
                filDT_C.Item(1) = " " 'Columna X
                filDT_C.Item(2) = " " 'Columna Y
                filDT_C.Item(3) = " " 'Columna Z
                filDT_C.Item(4) = " "  'Columna Distancia
                filDT_C.Item(5) = " "  'Columna PK

                tablaC.Rows.Add(filDT_C)
            End If
        Next

    End Sub
#End Region


    ''' <summary>
    ''' Each click flips verPerfil. From off it turns the flag on and places and shows formVista;
    ''' from on it turns the flag off and hides the window.
    ''' </summary>
    Private Sub ToolVerPerfil_Click(sender As System.Object, e As System.EventArgs) Handles ToolVerPerfil.Click

        If verPerfil = False Then
            ' The flag is set before the call because rut_redimensiona_VerPerfil does nothing
            ' unless verPerfil is already True.
            verPerfil = True
            rut_redimensiona_VerPerfil()

        Else
            verPerfil = False
            formVista.Hide()
        End If

    End Sub
    ''' <summary>
    ''' Makes formVista a square half as tall as ventaplan, with its right edge on ventaplan's right
    ''' edge and its top 24 pixels below ventaplan's top. Example: ventaplan Left 100, Top 50, Width
    ''' 1200, Height 800 gives Height 400, Width 400, Left 100 + 1200 - 400 = 900, Top 74.
    ''' </summary>
    Private Sub rut_redimensiona_VerPerfil()

        ' Any call while the flag is False changes nothing, so the window is only resized and
        ' shown while the profile view is switched on.
        If verPerfil = True Then
            ' The / operator gives a Double, and assigning it to the Integer Height rounds half to
            ' even: a height of 801 gives 400.5, which becomes 400.
            formVista.Height = ventaplan.Height / 2 'veamos cual es la resolución que necesito...
            ' The width is copied from the rounded height, so the window stays square even when
            ' ventaplan's height is odd.
            formVista.Width = formVista.Height

            ' Left is ventaplan's right edge minus the new width, so the width must be set before
            ' this line for the right edges to line up.
            formVista.Left = ventaplan.Left + ventaplan.Width - formVista.Width
            formVista.Top = ventaplan.Top + 24

            ' Show is called last, after size and position are set, so the window appears already
            ' in place.
            formVista.Show()
        End If

    End Sub

End Class
