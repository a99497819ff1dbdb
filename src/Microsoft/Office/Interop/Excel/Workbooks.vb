Imports Colocación_Bloques_1
Imports System.Runtime.InteropServices

Namespace Global.Microsoft.Office.Interop.Excel
    '''<summary>
    '''The Workbooks collection contains all the Workbook objects that are currently opened in
    '''Microsoft Excel.
    '''</summary>
    <ComImport(), Guid("000208DB-0000-0000-C000-000000000046"), TypeIdentifier()> _
    Public Interface Workbooks
        Inherits IEnumerable
        '''<summary>
        '''Returns a Workbook object that represents a member of the Workbooks collection.
        '''</summary>
        '''
        '''<param name="Index">Required. A String or Variant value that specifies the name of the Workbook object to be returned.</param>
        '''
        '''<returns>Workbook</returns>
        <DispId(0)> _
        Default ReadOnly Property _Default(<InAttribute(), MarshalAs(UnmanagedType.Struct)> ByVal Index As Object) As <MarshalAs(UnmanagedType.Interface)> Workbook

        '''<summary>
        '''Opens a workbook.Note   When the UpdateLinks argument is omitted, users are prompted
        '''to specify how links should be updated.
        '''</summary>
        '''
        '''<param name="Filename">Required String. The name of the file to be opened. The file name
        '''can include an absolute or relative path. If no path is included, Microsoft Excel looks
        '''in the current folder.</param>
        '''
        '''<param name="UpdateLinks">Optional Variant. Specifies the way links in the file are
        '''updated. If this argument is omitted, the user will be prompted to specify how external
        '''links should be updated.</param>
        '''
        '''<param name="ReadOnly">Optional Variant. True to open the file in read-only mode; the
        '''default is False.</param>
        '''
        '''<param name="Format">Optional Variant. If the file is a text file, then this argument
        '''specifies the character that is used as the delimiter. If this argument is omitted, the
        '''current delimiter is used.</param>
        '''
        '''<param name="Password">Optional Variant. String that contains the password required to
        '''open a protected workbook. If this argument is omitted and the workbook requires a
        '''password, the user is prompted for the password.</param>
        '''
        '''<param name="WriteResPassword">Optional Variant. String that contains the write-reservation
        '''password for a protected workbook. If this argument is omitted and the workbook requires
        '''a password, the user is prompted for the password.</param>
        '''
        '''<param name="IgnoreReadOnlyRecommended">Optional Variant. True to turn off the read-only
        '''recommended message (if the workbook was saved with the read-only recommended option).</param>
        '''
        '''<param name="Origin">Optional Variant. Ignored if Filename doesn't refer to a text file.
        '''Can be one of the following XlPlatform constants: xlWindows, xlMacintosh, or xlMSDOS.
        '''If this argument is omitted, the current operating system is used.</param>
        '''
        '''<param name="Delimiter">Optional Variant. Ignored unless the Format argument is 6, in
        '''which case Delimiter is a one-character string that specifies the delimiter. For example,
        '''use Chr(9) for tab, use "," for comma, use ";" for semicolon, or use a custom character
        '''such as "%". If the Format argument is 6 and the Delimiter argument is omitted, then
        '''the tab character is used as the delimiter.</param>
        '''
        '''<param name="Editable">Optional Variant. Ignored for Microsoft Excel files. If the file
        '''is an Excel add-in, then True opens the add-in in an editable state. The default setting
        '''is False (the add-in is opened as hidden and is not editable). For more information, see
        '''Creating add-in projects.Note   If Editable isn't specified, using the IsAddin property
        '''to return a True value (after using the Open method to open an add-in) causes a run-time
        '''error. For more information, see IsAddIn property.</param>
        '''
        '''<param name="Notify">Optional Variant. Ignored if the file can be opened in read/write
        '''mode. If the file can't be opened in read/write mode, then True adds the file to the
        '''file notification list (File Reservations list) and the method returns False. The file
        '''is opened as read-only, and when the file is closed, the Microsoft Excel user is notified
        '''that the file is available. If it's False (the default), then attempts to open a file
        '''that's not available will fail, and the method will return True. For more information
        '''about autonotification, see the AddDocument method.</param>
        '''
        '''<param name="Converter">Optional Variant. Specifies the index of the first file converter
        '''to try when opening the file. The file converter with this index value will appear first
        '''on the list in the Convert File dialog box. If this argument is omitted, Microsoft Excel
        '''tries all applicable file converters when trying to open a file.</param>
        '''
        '''<param name="AddToMru">Optional Variant. True to add this workbook to the list of Recently
        '''Used Files on the Microsoft Excel File menu. The default value is False.</param>
        '''
        '''<param name="Local">Optional Variant. True saves files against the language of Microsoft
        '''Excel (including control panel settings). False (the default) saves files against the
        '''language of Visual Basic for Applications (VBA) (typically the language of the operating
        '''system).</param>
        '''
        '''<param name="CorruptLoad">Optional XlCorruptLoad. Can be one of these XlCorruptLoad 
        '''constants: xlNormalLoad, xlRepairFile, or xlExtractData.Note Use xlRepairFile or xlExtractData only as specified by Microsoft Help and Support personnel.</param>
        '''
        '''<returns>Workbook</returns>
        '''
        <LCIDConversionAttribute(15), DispId(1923)> _
        Function Open(<InAttribute(), MarshalAs(UnmanagedType.BStr)> ByVal Filename As String, _
        <InAttribute(), MarshalAs(UnmanagedType.Struct)> Optional ByVal UpdateLinks As Object = Nothing, _
        <InAttribute(), MarshalAs(UnmanagedType.Struct)> Optional ByVal [ReadOnly] As Object = Nothing, _
        <InAttribute(), MarshalAs(UnmanagedType.Struct)> Optional ByVal Format As Object = Nothing, _
        <InAttribute(), MarshalAs(UnmanagedType.Struct)> Optional ByVal Password As Object = Nothing, _
        <InAttribute(), MarshalAs(UnmanagedType.Struct)> Optional ByVal WriteResPassword As Object = Nothing, _
        <InAttribute(), MarshalAs(UnmanagedType.Struct)> Optional ByVal IgnoreReadOnlyRecommended As Object = Nothing, _
        <InAttribute(), MarshalAs(UnmanagedType.Struct)> Optional ByVal Origin As Object = Nothing, _
        <InAttribute(), MarshalAs(UnmanagedType.Struct)> Optional ByVal Delimiter As Object = Nothing, _
        <InAttribute(), MarshalAs(UnmanagedType.Struct)> Optional ByVal Editable As Object = Nothing, _
        <InAttribute(), MarshalAs(UnmanagedType.Struct)> Optional ByVal Notify As Object = Nothing, _
        <InAttribute(), MarshalAs(UnmanagedType.Struct)> Optional ByVal Converter As Object = Nothing, _
        <InAttribute(), MarshalAs(UnmanagedType.Struct)> Optional ByVal AddToMru As Object = Nothing, _
        <InAttribute(), MarshalAs(UnmanagedType.Struct)> Optional ByVal Local As Object = Nothing, _
        <InAttribute(), MarshalAs(UnmanagedType.Struct)> Optional ByVal CorruptLoad As Object = Nothing) As <MarshalAs(UnmanagedType.Interface)> Workbook
    End Interface

    ''' <summary>
    ''' Specifies how the workbook is saved.
    ''' </summary>
    ''' <remarks>None.</remarks>
    <TypeIdentifier("00020813-0000-0000-c000-000000000046", "Microsoft.Office.Interop.Excel.XlSaveAsAccessMode")> _
    Public Enum XlSaveAsAccessMode As Integer
        ''' <summary>
        ''' Exclusive access.
        ''' </summary>
        xlExclusive = 3
        ''' <summary>
        ''' No change.
        ''' </summary>
        xlNoChange = 1
        ''' <summary>
        ''' Shared list.
        ''' </summary>
        xlShared = 2
    End Enum
End Namespace
