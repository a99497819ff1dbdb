Imports Colocación_Bloques_1
Imports System.Runtime.InteropServices

Namespace Global.Microsoft.Office.Interop.Excel
    '''<summary>
    '''Represents a Microsoft Excel workbook.
    '''</summary>
    <ComImport(), Guid("000208DA-0000-0000-C000-000000000046")> _
    Public Interface Workbook
        '''<summary>
        '''Returns a Sheets collection that represents all the worksheets in the workbook.
        '''</summary>
        ReadOnly Property Worksheets() As <MarshalAs(UnmanagedType.Interface)> Sheets

        '''<summary>
        '''Saves changes to the workbook in a different file.
        '''</summary>
        '''
        '''<param name="Filename">A string that indicates the name of the file to be saved.</param>
        Sub SaveAs(<InAttribute(), MarshalAs(UnmanagedType.Struct)> Optional ByVal Filename As Object = Nothing)
    End Interface

End Namespace
