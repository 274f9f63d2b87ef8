' Writes measurement lines either to a CSV or text file or into an Excel worksheet, with the
' target chosen once by OpenStream. OpenStream stores the mode and opens the target.
' OutputStreamLine then sends each comma-separated line to the file or to OutputExcel, and
' CloseStream closes the file or releases the Excel COM references. The module fields keep the
' writer, the Excel objects and the write position between calls, so OpenStream must succeed
' before the other two are called, and only one output is active at a time.
Imports System.IO
Imports System.Text
Imports System.Windows.Forms

Module OutputData
    ''' <summary>
    ''' Holds the _OUTPUT_SETTING value given to OpenStream; OutputStreamLine and CloseStream branch
    ''' on it, so it must not change while a stream is open.
    ''' </summary>
    Private outputmode As Integer
    Private sfd As SaveFileDialog
    ''' <summary>
    ''' Writer for CSV mode, opened by OpenFile and closed only by CloseStream.
    ''' </summary>
    Private fp As StreamWriter
    ''' <summary>
    ''' Late-bound Excel COM objects; each is released with ReleaseComObject and set to Nothing once
    ''' it is no longer needed, and CloseStream releases whatever is still held.
    ''' </summary>
    Private app As Object = Nothing
    Private books As Object = Nothing
    Private book As Object = Nothing
    Private sheets As Object = Nothing
    Private sheet As Object = Nothing
    Private cell As Object = Nothing
    Private range As Object = Nothing
    ''' <summary>
    ''' Column and row of the cell that was active when Excel was opened; each line starts at col,
    ''' in row row + row_offset.
    ''' </summary>
    Private col, row As Integer
    ''' <summary>
    ''' Count of lines already written to the sheet; OutputExcel increments it after each line.
    ''' </summary>
    Private row_offset As Integer
    ''' <summary>
    ''' Sheet size limits, set by OpenExcel from the Excel version and the compatibility mode.
    ''' </summary>
    Private max_column, max_row As Integer

    Public Function OpenFile() As Boolean
        Dim returnval As Boolean = False
        Dim fname As String = ""
        ' Proposes a file name from the current time in the given pattern; the dialog adds the
        ' extension of the chosen filter.
        Dim default_name As String = DateTime.Now.ValueToString("yyyy-MM-dd_HH-mm-ss")
        sfd = New SaveFileDialog
        sfd.Filter = "CSV (*.csv)|*.csv|Text (*.txt)|*.txt"
        sfd.Title = My.Resources.Saveas
        sfd.FileName = default_name 'save this file name
        If sfd.ShowDialog = DialogResult.OK Then
            fname = sfd.FileName
            ' Overwrites any existing file, because append is False, and encodes text as
            ' Shift_JIS; the writer stays open until CloseStream.
            fp = New StreamWriter(fname, False, System.Text.Encoding.GetEncoding("shift_jis"))
            returnval = True
        End If

        ' False when the user cancels the dialog, in which case no writer is created.
        Return returnval
    End Function

    ''' <summary>
    ''' Attaches to a running Excel, or starts a new one when none is found. excel_running is False in
    ''' the second case.
    ''' </summary>
    Public Function OpenExcel() As Boolean
        Dim flag As Boolean = False
        Dim excel_running As Boolean = True

        Try
            ' GetObject with no path attaches to an Excel instance that is already running and
            ' throws when there is none.
            app = GetObject(, "Excel.Application")
        Catch ex As Exception
            excel_running = False
        End Try


        Try
            If excel_running = False Then
                ' A fresh instance has no workbook, so one is added and becomes the active
                ' workbook.
                app = CreateObject("Excel.Application")
                app.Visible = True
                books = app.Workbooks
                books.Add()
                System.Runtime.InteropServices.Marshal.ReleaseComObject(books)
                books = Nothing
                book = app.ActiveWorkbook
            Else
                app.Visible = True
                ' A running Excel may have no workbook open, in which case one is added the same
                ' way.
                If app.ActiveWorkbook Is Nothing Then
                    books = app.Workbooks
                    books.Add()
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(books)
                    books = Nothing

                    book = app.ActiveWorkbook
                Else
                    book = app.ActiveWorkbook
                    ' A sheet is added only when a workbook was already open and the mode is
                    ' EXCEL_NEW_SHEET; Worksheets.Add makes the new sheet active, so ActiveSheet
                    ' below picks it up, and the returned reference is released at once.
                    If outputmode = _OUTPUT_SETTING.EXCEL_NEW_SHEET Then
                        sheets = book.Worksheets
                        sheet = sheets.Add
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(sheet)
                        sheet = Nothing

                        System.Runtime.InteropServices.Marshal.ReleaseComObject(sheets)
                        sheets = Nothing
                    End If
                End If
            End If

            flag = True
            sheet = book.ActiveSheet
            ' Output starts at whatever cell is active, so the user's selection sets the top-left
            ' corner of the data.
            cell = app.ActiveCell

            row = cell.Row
            col = cell.Column

            System.Runtime.InteropServices.Marshal.ReleaseComObject(cell)
            cell = Nothing

            row_offset = 0

            range = sheet.Cells(row, col)
            range.Activate()
            System.Runtime.InteropServices.Marshal.ReleaseComObject(range)
            range = Nothing

            '------------------------------------------------------------------
            ' Set scroll row control for excel-file-window
            '------------------------------------------------------------------
            app.ActiveWindow.ScrollRow = row

            '------------------------------------------------------------------
            ' Check MS-Office Version
            '------------------------------------------------------------------
            Dim ver As String = app.Version.ToString

            ' Excel below version 12, or a newer Excel whose workbook is in compatibility mode,
            ' gets the smaller grid; a version that converts to 16 with a normal workbook gives
            ' 16384 columns and 1048576 rows.
            If ver.StringToDecimal(False) < 12 Then
                max_column = 256
                max_row = 65536
            ElseIf app.ActiveWorkbook.Excel8CompatibilityMode = True Then
                max_column = 256
                max_row = 65536
            Else
                max_column = 16384
                max_row = 1048576
            End If

        Catch ex As Exception
            ' Any COM failure in the steps above lands here: both messages are shown, and False
            ' tells the caller to stop.
            MsgBox(My.Resources.ErrExcel, MsgBoxStyle.MsgBoxSetForeground)
            MsgBox(My.Resources.AbortMeas, MsgBoxStyle.MsgBoxSetForeground)
            flag = False
        End Try

        Return (flag)

    End Function

    Public Function OutputExcel(ByVal outputdata As String) As Boolean
        Dim flag As Boolean = False
        Try
            ' Fields are split on every comma with no quoting, so a field that itself holds a
            ' comma spreads over two cells.
            Dim data() As String = outputdata.Split(","c)

            Dim i, j As Integer


            For j = 0 To data.Length - 1
                i = col + j

                ' Columns past the limit are clamped; with col 255 and a 256-column limit, four
                ' fields go to columns 255, 256, 256 and 256.
                If i > max_column Then
                    i = max_column
                End If

                While True
                    Try
                        range = sheet.Cells(row + row_offset, i)
                        range.Value = data(j)
                        Runtime.InteropServices.Marshal.ReleaseComObject(range)
                        range = Nothing
                        Exit While
                    Catch ex As Runtime.InteropServices.COMException
                        ' On a COM error with this code, the same cell write is tried again until
                        ' it succeeds; any other COM error leaves that cell unwritten and moves on
                        ' to the next field.
                        If (ex.ErrorCode = &H800AC472) Then

                            If (Not IsNothing(range)) Then
                                Runtime.InteropServices.Marshal.ReleaseComObject(range)
                                range = Nothing
                            End If

                            Continue While
                        Else
                            Exit While
                        End If
                    End Try
                End While
            Next


            While True
                Try
                    ' Once more lines have been written than half the visible rows, each new line
                    ' scrolls the window down by one; with 40 visible rows, scrolling begins at
                    ' the 22nd line.
                    If row_offset > (app.ActiveWindow.VisibleRange.Rows.Count / 2) Then
                        app.ActiveWindow.SmallScroll(Down:=1)
                    End If

                    Exit While

                Catch ex As Runtime.InteropServices.COMException

                    If (ex.ErrorCode = &H800AC472) Then
                        Continue While
                    Else
                        Exit While
                    End If
                End Try
            End While

            ' row_offset advances only while the row just written is above the last sheet row.
            ' Starting at row 65535 with 65536 rows, the first line returns True and the second
            ' returns False, so the caller stops.
            If (row + row_offset) < max_row Then
                row_offset = row_offset + 1
                flag = True
            Else
                flag = False
            End If
        Catch ex As Exception
            MsgBox(My.Resources.ErrExcel)
            flag = False
        End Try

        Return (flag)

    End Function

    Public Function OpenStream(ByVal mode As Integer) As Boolean
        Dim returnval As Boolean = False

        ' The mode is stored first because OutputStreamLine and CloseStream read it; CSV opens a
        ' file, and both Excel settings go to OpenExcel.
        outputmode = mode
        If outputmode = _OUTPUT_SETTING.CSV Then
            returnval = OpenFile()
        Else
            returnval = OpenExcel()
        End If

        Return returnval
    End Function

    Public Function OutputStreamLine(ByVal outdata As String) As Boolean
        Dim returnval As Boolean = False
        If outputmode = _OUTPUT_SETTING.CSV Then
            Try
                ' Each line ends with CR LF; the writer buffers its output, so data reaches the
                ' disk when it flushes or when CloseStream closes it.
                fp.Write(outdata)
                fp.Write(ControlChars.CrLf)
                returnval = True
            Catch ex As Exception
                returnval = False
            End Try
        Else
            returnval = OutputExcel(outdata)
        End If
        Return returnval
    End Function

    ''' <summary>
    ''' Releases the Excel references without calling Quit, so Excel and the written workbook stay
    ''' open for the user; in CSV mode the writer is closed instead.
    ''' </summary>
    Public Sub CloseStream()

        If outputmode = _OUTPUT_SETTING.CSV Then
            fp.Close()
        Else
            If (range IsNot Nothing) Then
                Runtime.InteropServices.Marshal.ReleaseComObject(range)
                range = Nothing
            End If

            If (cell IsNot Nothing) Then
                Runtime.InteropServices.Marshal.ReleaseComObject(cell)
                cell = Nothing
            End If

            If (sheets IsNot Nothing) Then
                Runtime.InteropServices.Marshal.ReleaseComObject(sheets)
                sheets = Nothing
            End If

            If (sheet IsNot Nothing) Then
                Runtime.InteropServices.Marshal.ReleaseComObject(sheet)
                sheet = Nothing
            End If

            If (book IsNot Nothing) Then
                Runtime.InteropServices.Marshal.ReleaseComObject(book)
                book = Nothing
            End If

            If (books IsNot Nothing) Then
                Runtime.InteropServices.Marshal.ReleaseComObject(books)
                books = Nothing
            End If

            If (app IsNot Nothing) Then
                Runtime.InteropServices.Marshal.ReleaseComObject(app)
                app = Nothing
            End If
        End If
    End Sub
End Module
