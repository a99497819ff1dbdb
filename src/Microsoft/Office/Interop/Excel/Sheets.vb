Imports Colocación_Bloques_1
Imports System.Runtime.InteropServices

Namespace Global.Microsoft.Office.Interop.Excel
    '''<summary>
    '''The Sheets collection is a collection of all the Sheet objects in the workbook (both chart
    '''and worksheet objects).
    '''</summary>
    <ComImport(), TypeIdentifier(), Guid("000208D7-0000-0000-C000-000000000046")> _
    Public Interface Sheets
        Inherits IEnumerable
        '''<summary>
        '''Returns a Sheet object that represents a member of the Sheets collection.
        '''</summary>
        '''
        '''<param name="Index">Required. A String or Variant value that specifies the name of the Sheet object to be returned.</param>
        '''
        '''<returns>Sheet</returns>
        <DispId(0)> _
        Default ReadOnly Property _Default(<[In](), MarshalAs(UnmanagedType.Struct)> ByVal Index As Object) As <MarshalAs(UnmanagedType.IDispatch)> Object
    End Interface

End Namespace
