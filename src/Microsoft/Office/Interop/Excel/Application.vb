Imports Colocación_Bloques_1
Imports System.Runtime.InteropServices

Namespace Global.Microsoft.Office.Interop.Excel
    '''<summary>
    '''Represents the entire Microsoft Excel application.
    '''</summary>
    <ComImport(), Guid("000208D5-0000-0000-C000-000000000046"), CoClass(GetType(ApplicationClass))> _
    Public Interface Application
        '''<summary>
        '''Returns a Workbooks collection that represents all the open workbooks.
        '''</summary>
        ReadOnly Property Workbooks() As <MarshalAs(UnmanagedType.Interface)> Workbooks

        '''<summary>
        '''Quits Microsoft Excel.
        '''</summary>
        Sub Quit()
    End Interface

End Namespace
