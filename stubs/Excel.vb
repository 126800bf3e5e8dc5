' Stands in for Microsoft Excel ("Excel.Application") and WPS Spreadsheets ("KET.Application"),
' which the programs drive late-bound by COM. Only the members they call are here. A workbook is
' read as a file: its sheet list comes from an .xlsx/.xlsm's xl/workbook.xml (else one sheet), and
' Save/SaveAs/SaveCopyAs write the bytes that were opened. No cell, formula or VBA code is modelled.
Imports System.IO
Imports System.IO.Compression
Imports System.Runtime.InteropServices
Imports System.Xml.Linq

<ComVisible(True), ProgId("Excel.Application")>
Public Class ExcelApplication
    Inherits SpreadsheetApp
End Class

<ComVisible(True), ProgId("KET.Application")>
Public Class KetApplication
    Inherits SpreadsheetApp
End Class

' The workbook, sheet and other objects are nested here so that no short type name can clash
' with a program's own when the file is compiled into it.
<ComVisible(True)>
Public Class SpreadsheetApp
    Private Shared LastHwnd As Integer = &H10000
    Public Visible As Boolean, EnableEvents As Boolean = True, DisplayAlerts As Boolean = True
    Public ScreenUpdating As Boolean = True, AutomationSecurity As Integer = 1, StatusBar As Object = False
    Public ReadOnly Version As String = "16.0", ProductCode As String = "{90160000-0011-0000-1000-0000000FF1CE}"
    Public ReadOnly Hwnd As Integer = Threading.Interlocked.Increment(LastHwnd)
    Public ReadOnly Workbooks As New WorkbookList, ActiveWindow As New Window, Selection As New Range
    Public ReadOnly COMAddIns As New List(Of Object)

    Public ReadOnly Property Application As SpreadsheetApp
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property ActiveWorkbook As Workbook
        Get
            Return Workbooks.Books.LastOrDefault()
        End Get
    End Property

    Public Sub Quit()
        For Each wb In Workbooks.Books.ToArray() : wb.Close(False) : Next
    End Sub

    Public Class WorkbookList
        Friend ReadOnly Books As New List(Of Workbook)

        ' A wrong path fails here as in Excel. The password is not checked: files are not encrypted.
        Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing,
                             Optional Format As Object = Nothing, Optional Password As Object = Nothing) As Workbook
            Dim wb As New Workbook(Me, Filename)
            Books.Add(wb)
            Return wb
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly Owner As WorkbookList, Bytes As Byte()
        Private Pwd As String
        Public FullName As String, Name As String, Saved As Boolean = True
        Public ReadOnly Sheets As New SheetList, HasVBProject As Boolean, VBProject As New VBProject

        Friend Sub New(books As WorkbookList, file As String)
            Owner = books
            Bytes = IO.File.ReadAllBytes(file)
            FullName = file
            Name = Path.GetFileName(file)
            Try
                Using zip As New ZipArchive(New MemoryStream(Bytes))
                    HasVBProject = zip.GetEntry("xl/vbaProject.bin") IsNot Nothing
                    For Each s In XDocument.Load(zip.GetEntry("xl/workbook.xml").Open()).Descendants().Where(Function(x) x.Name.LocalName = "sheet")
                        Sheets.List.Add(New Sheet With {.Name = s.@name, .Visible = If(s.@state = "hidden", 0, If(s.@state = "veryHidden", 2, -1))})
                    Next
                End Using
            Catch ex As Exception
            End Try
            If Sheets.Count = 0 Then Sheets.List.Add(New Sheet With {.Name = "Sheet1"})
        End Sub

        Public ReadOnly Property Worksheets As SheetList
            Get
                Return Sheets
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Sheet
            Get
                Return Sheets(1)
            End Get
        End Property

        Public Sub Activate()
        End Sub

        Public Sub Protect(Optional Password As Object = Nothing, Optional [Structure] As Object = Nothing, Optional Windows As Object = Nothing)
            Pwd = CStr(Password)
        End Sub

        Public Sub Unprotect(Optional Password As Object = Nothing)
            Pwd = UnprotectWith(Pwd, Password)
        End Sub

        Public Sub SaveCopyAs(Filename As String)
            File.WriteAllBytes(Filename, Bytes)
        End Sub

        Public Sub Save()
            SaveCopyAs(FullName)
            Saved = True
        End Sub

        Public Sub SaveAs(Filename As String, Optional FileFormat As Object = Nothing, Optional Password As Object = Nothing, Optional WriteResPassword As Object = Nothing,
                          Optional ReadOnlyRecommended As Object = Nothing, Optional CreateBackup As Object = Nothing)
            SaveCopyAs(Filename)
            FullName = Filename
            Name = Path.GetFileName(Filename)
            Saved = True
        End Sub

        Public Sub Close(Optional SaveChanges As Object = Nothing)
            If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) Then Save()
            Owner.Books.Remove(Me)
        End Sub

        ' Excel refuses a wrong password for a book or sheet protected with one; otherwise any is taken.
        Friend Shared Function UnprotectWith(pwd As String, password As Object) As String
            If pwd <> "" AndAlso pwd <> CStr(password) Then Throw New COMException("The password you supplied is not correct.")
            Return Nothing
        End Function
    End Class

    Public Class SheetList
        Implements IEnumerable
        Friend ReadOnly List As New List(Of Sheet)

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        ' 1-based index or sheet name, as in Excel.
        Default Public ReadOnly Property Item(Index As Object) As Sheet
            Get
                If TypeOf Index Is String Then Return List.First(Function(s) String.Equals(s.Name, Index, StringComparison.OrdinalIgnoreCase))
                Return List(CInt(Index) - 1)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    Public Class Sheet
        Private Pwd As String
        Public Name As String, Visible As Integer = -1
        Public ReadOnly UsedRange As New Range

        Public Sub Protect(Optional Password As Object = Nothing, Optional Contents As Object = Nothing, Optional UserInterfaceOnly As Object = Nothing,
                           Optional AllowFormattingCells As Object = Nothing, Optional AllowFormattingColumns As Object = Nothing,
                           Optional AllowFormattingRows As Object = Nothing, Optional AllowInsertingColumns As Object = Nothing,
                           Optional AllowInsertingRows As Object = Nothing, Optional AllowDeletingColumns As Object = Nothing,
                           Optional AllowDeletingRows As Object = Nothing, Optional AllowSorting As Object = Nothing, Optional AllowFiltering As Object = Nothing)
            Pwd = CStr(Password)
        End Sub

        Public Sub Unprotect(Optional Password As Object = Nothing)
            Pwd = Workbook.UnprotectWith(Pwd, Password)
        End Sub
    End Class

    Public Class Range
        Public Locked As Object = True, FormulaHidden As Object = False

        Public ReadOnly Property Cells As Range
            Get
                Return Me
            End Get
        End Property

        Public Function SpecialCells(Type As Object, Optional Value As Object = Nothing) As Range
            Return Me
        End Function

        Public Sub [Select]()
        End Sub
    End Class

    Public Class Window
        Public Caption As Object = ""
    End Class

    ' A workbook's VBA project: always unprotected and empty, as its code is not read.
    Public Class VBProject
        Public ReadOnly Protection As Integer = 0, VBComponents As New List(Of Object)
    End Class
End Class
