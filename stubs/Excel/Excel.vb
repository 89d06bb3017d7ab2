' Stand-in for Microsoft.Office.Interop.Excel, which needs Excel and COM, neither of them on this
' machine. It holds only the members that expExcelD calls, and hands the work on to ClosedXML:
' SaveAs writes a real .xlsx file and Open reads one.

Public Class Application
    Public ReadOnly Property Workbooks As New Workbooks
    Public Property DisplayAlerts As Boolean = True
    Public Property Visible As Boolean

    ' Nothing stays open here once each workbook is closed.
    Public Sub Quit()
    End Sub
End Class

Public Class ApplicationClass
    Inherits Application
End Class

Public Class Workbooks
    ' A new workbook has one sheet.
    Public Function Add() As Workbook
        Dim pxlBook As New XLWorkbook
        pxlBook.AddWorksheet("Sheet1")
        Return New Workbook(pxlBook)
    End Function

    Public Function Open(ByVal strFileName As String) As Workbook
        Return New Workbook(New XLWorkbook(strFileName))
    End Function
End Class

Public Class Workbook
    Private ReadOnly m_xlBook As XLWorkbook

    Friend Sub New(ByVal xlBook As XLWorkbook)
        m_xlBook = xlBook
    End Sub

    ' A sheet by number (from 1) or by name; one that is not there throws.
    Public ReadOnly Property Worksheets(ByVal objIndex As Object) As Worksheet
        Get
            If TypeOf objIndex Is String Then Return New Worksheet(m_xlBook.Worksheet(CStr(objIndex)))
            Return New Worksheet(m_xlBook.Worksheet(CInt(objIndex)))
        End Get
    End Property

    ' expExcelD saves with SaveAs first and always closes with False: what is not saved is dropped.
    Public Sub Close(ByVal blnSaveChanges As Boolean)
        m_xlBook.Dispose()
    End Sub
End Class

Public Class Worksheet
    Private ReadOnly m_xlSheet As IXLWorksheet

    Friend Sub New(ByVal xlSheet As IXLWorksheet)
        m_xlSheet = xlSheet
    End Sub

    Public ReadOnly Property Cells(ByVal intRow As Integer, ByVal intCol As Integer) As Range
        Get
            Return New Range(m_xlSheet, intRow, intCol, intRow, intCol)
        End Get
    End Property

    ' From the top-left cell of the first to the bottom-right cell of the second.
    Public ReadOnly Property Range(ByVal objCell1 As Range, ByVal objCell2 As Range) As Range
        Get
            Return New Range(m_xlSheet, objCell1.Row1, objCell1.Col1, objCell2.Row2, objCell2.Col2)
        End Get
    End Property

    ' Saves the whole workbook, as Excel does.
    Public Sub SaveAs(ByVal strFileName As String)
        m_xlSheet.Workbook.SaveAs(strFileName)
    End Sub
End Class

Public Class Range
    Private ReadOnly m_xlSheet As IXLWorksheet
    Friend ReadOnly Row1, Col1, Row2, Col2 As Integer

    Friend Sub New(ByVal xlSheet As IXLWorksheet, ByVal intRow1 As Integer, ByVal intCol1 As Integer, _
                   ByVal intRow2 As Integer, ByVal intCol2 As Integer)
        m_xlSheet = xlSheet
        Row1 = intRow1 : Col1 = intCol1 : Row2 = intRow2 : Col2 = intCol2
    End Sub

    ' One value for every cell, or a 2-D array laid over the range from its top-left cell.
    Public WriteOnly Property Value As Object
        Set(ByVal objValue As Object)
            Dim objArr = TryCast(objValue, Object(,))
            For intRow = 0 To Row2 - Row1
                For intCol = 0 To Col2 - Col1
                    m_xlSheet.Cell(Row1 + intRow, Col1 + intCol).Value = If(objArr Is Nothing, objValue, objArr(intRow, intCol))
                Next
            Next
        End Set
    End Property

    Public ReadOnly Property Font As Font
        Get
            Return New Font(m_xlSheet.Range(Row1, Col1, Row2, Col2))
        End Get
    End Property
End Class

Public Class Font
    Private ReadOnly m_xlRange As IXLRange

    Friend Sub New(ByVal xlRange As IXLRange)
        m_xlRange = xlRange
    End Sub

    Public WriteOnly Property Bold As Boolean
        Set(ByVal blnBold As Boolean)
            m_xlRange.Style.Font.Bold = blnBold
        End Set
    End Property
End Class
