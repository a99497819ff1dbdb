' STAND-IN (stubs/): replaces Microsoft Excel, a host program that cannot be had here, behind the
' interop interfaces of src/Microsoft/Office/Interop/Excel. `New Excel.Application` creates this
' ApplicationClass; the work is handed on to the ClosedXML package: Open reads the template, the
' cells take their values, SaveAs writes a real .xlsx. Only the members the export calls.
Imports ClosedXML.Excel

Namespace Global.Microsoft.Office.Interop.Excel

    Public Class ApplicationClass
        Implements Application

        Private ReadOnly libros As New WorkbooksClass

        Public ReadOnly Property Workbooks() As Workbooks Implements Application.Workbooks
            Get
                Return libros
            End Get
        End Property

        Public Sub Quit() Implements Application.Quit
            libros.Cerrar()
        End Sub
    End Class

    Public Class WorkbooksClass
        Implements Workbooks

        Private ReadOnly abiertos As New List(Of WorkbookClass)

        Default Public ReadOnly Property _Default(ByVal Index As Object) As Workbook Implements Workbooks._Default
            Get
                ' Index must be a 1-based number here. Excel's Workbooks also accepts a workbook
                ' name.
                Return abiertos(CInt(Index) - 1)
            End Get
        End Property

        ''' <summary>
        ''' Every optional argument, including Password and ReadOnly, is ignored, unlike Excel. The
        ''' file is loaded by ClosedXML.
        ''' </summary>
        Public Function Open(ByVal Filename As String, Optional ByVal UpdateLinks As Object = Nothing, Optional ByVal [ReadOnly] As Object = Nothing, Optional ByVal Format As Object = Nothing, Optional ByVal Password As Object = Nothing, Optional ByVal WriteResPassword As Object = Nothing, Optional ByVal IgnoreReadOnlyRecommended As Object = Nothing, Optional ByVal Origin As Object = Nothing, Optional ByVal Delimiter As Object = Nothing, Optional ByVal Editable As Object = Nothing, Optional ByVal Notify As Object = Nothing, Optional ByVal Converter As Object = Nothing, Optional ByVal AddToMru As Object = Nothing, Optional ByVal Local As Object = Nothing, Optional ByVal CorruptLoad As Object = Nothing) As Workbook Implements Workbooks.Open
            Dim libro As New WorkbookClass(New XLWorkbook(Filename))
            abiertos.Add(libro)
            Return libro
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return abiertos.GetEnumerator()
        End Function

        Friend Sub Cerrar()
            For Each libro As WorkbookClass In abiertos
                libro.libro.Dispose()
            Next
            abiertos.Clear()
        End Sub
    End Class

    Public Class WorkbookClass
        Implements Workbook

        Friend ReadOnly libro As XLWorkbook

        Friend Sub New(ByVal libro As XLWorkbook)
            Me.libro = libro
        End Sub

        Public ReadOnly Property Worksheets() As Sheets Implements Workbook.Worksheets
            Get
                Return New SheetsClass(libro)
            End Get
        End Property

        Public Sub SaveAs(Optional ByVal Filename As Object = Nothing) Implements Workbook.SaveAs
            libro.SaveAs(CStr(Filename))
        End Sub
    End Class

    Public Class SheetsClass
        Implements Sheets

        Private ReadOnly libro As XLWorkbook

        Friend Sub New(ByVal libro As XLWorkbook)
            Me.libro = libro
        End Sub

        Default Public ReadOnly Property _Default(ByVal Index As Object) As Object Implements Sheets._Default
            Get
                Return New Worksheet(libro.Worksheet(CInt(Index)))
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return libro.Worksheets.GetEnumerator()
        End Function
    End Class

    ' hoja: Range("A6").value = ...
    Public Class Worksheet
        Private ReadOnly hoja As IXLWorksheet

        Friend Sub New(ByVal hoja As IXLWorksheet)
            Me.hoja = hoja
        End Sub

        Public Function Range(ByVal celda As String) As CeldaExcel
            Return New CeldaExcel(hoja.Range(celda))
        End Function
    End Class

    Public Class CeldaExcel
        Private ReadOnly rango As IXLRange

        Friend Sub New(ByVal rango As IXLRange)
            Me.rango = rango
        End Sub

        ''' <summary>
        ''' Write-only, unlike Excel's Range.Value, which can also be read.
        ''' </summary>
        Public WriteOnly Property Value() As Object
            Set(ByVal valor As Object)
                rango.Value = valor
            End Set
        End Property
    End Class

End Namespace
