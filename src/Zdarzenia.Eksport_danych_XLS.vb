' Exports the report grid to a legacy .xls workbook. The file at Scieszka_do_XLS is deleted and
' replaced by a copy of raport.xls. That copy is opened through ADO with the Jet OLE DB provider
' and given a worksheet named Arkusz1 with six text columns. Each row of Tabela_Raport then goes
' in as one record. The steps must run in that order, because each one works on the file the step
' before it produced. The form's Scieszka_do_XLS and Tabela_Raport are only read here, and success
' or failure is judged from Err.Number at just two points.
Option Explicit On
Imports System.Data.SqlClient
Imports ADODB


Partial Public Class Zdarzenia
    Inherits Form


    ''' <summary>
    ''' Copies the first 32 rows of Tabela_Raport (indices 0 to 31), six cells each, into a fresh
    ''' copy of the raport.xls template at Scieszka_do_XLS. Any error is skipped and execution goes
    ''' on with the next statement, but a template that cannot be copied or a sheet that cannot be
    ''' opened ends the export with a message instead of the one that the data were saved.
    ''' </summary>
    Private Sub Eksport_danych_XLS()
        ' From here on, every statement that raises an error is skipped and execution continues
        ' with the next one. Err keeps the last error until it is cleared, which is why Err.Clear
        ' appears right before each checked call.
        On Error Resume Next

        ' Removes any previous export so the copy below starts from the bare template. If the file
        ' does not exist, the error is swallowed and left in Err until the Err.Clear further down.
        Kill(Scieszka_do_XLS)

        ' Sleep(300) spaces the delete and the copy apart. It is also called after the copy and
        ' after CREATE TABLE.
        Sleep(300)

        ' Clearing here discards an error left by Kill, such as a missing destination file.
        ' Without it, that error would be mistaken for a failed copy and the export would stop
        ' with the failure message.
        Err.Clear()
        ' The template is looked up in the process's current working directory, not in the
        ' application's own folder. If the working directory has changed, the copy fails and the
        ' export stops at the check below.
        FileCopy(My.Computer.FileSystem.CurrentDirectory & "\raport.xls", Scieszka_do_XLS)
        ' This is the first of the two checks. Nothing is open yet, so the method can return at
        ' once.
        If Err.Number <> 0 Then MsgBox("Nie udało się zapisać danych", MsgBoxStyle.Critical, "Zalvanix") : Exit Sub

        ' A second Sleep(300), placed between the copy and the first connection to the new file.
        Sleep(300)

        ' The ADO connection that every later step shares. It must stay open until the recordset
        ' is closed at the end.
        Dim dat_objB As Connection = New ConnectionClass

        ' Jet 4.0 with Extended Properties=Excel 8.0 treats the workbook as a database whose
        ' worksheets are tables. The Jet OLE DB 4.0 provider can be loaded only by 32-bit
        ' processes. If this Open fails, the error is skipped, and the recordset Open below then
        ' fails on the closed connection and triggers the failure message.
        dat_objB.Open("Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & Scieszka_do_XLS & ";" & "Extended Properties=Excel 8.0;")

        ' This recordset is opened only after the worksheet exists. It receives every exported row
        ' through AddNew and Update.
        Dim data_rsB As Recordset = New RecordsetClass

        ' Creates the worksheet Arkusz1 with six NVarChar columns. With the Excel driver, the
        ' column names become the header row. Any failure here, for example a sheet of that name
        ' already in the template, is ignored and not reported. The column order must match the
        ' grid's cell order, because values are assigned by position, Fields(n) from Cells(n).
        dat_objB.Execute("CREATE TABLE [Arkusz1$] (Data NVarChar(10) NULL,Dz_tyg NVarChar(2) NULL,Wejscie NVarChar(10) NULL,Wyjscie NVarChar(10) NULL,Czas NVarChar(10) NULL,Czas_pracy NVarChar(10) NULL)")
        ' A third Sleep(300), before the sheet is opened as a recordset.
        Sleep(300)

        ' Discards errors from the connection Open and from CREATE TABLE, so the test below reacts
        ' only to the recordset Open.
        Err.Clear()
        ' A static cursor with optimistic locking opens the sheet in a mode that allows AddNew and
        ' Update, which append rows after any rows the sheet already holds.
        data_rsB.Open("Select * from [Arkusz1$]", dat_objB, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ' This is the second check. The connection is closed before the message, so the workbook
        ' is no longer held open when the method returns.
        If Err.Number <> 0 Then dat_objB.Close() : MsgBox("Nie udało się zapisać danych", MsgBoxStyle.Critical, "Zalvanix") : Exit Sub


        ' Each block below repeats the same pattern for one grid row index, from 0 up to 31:
        ' AddNew, six field assignments, then Update. In a freshly created sheet, grid row 0 goes
        ' on the line under the header, so grid row 5 ends up on worksheet row 7.
        data_rsB.AddNew()
        ' Fields and cells are matched purely by index, never by name. If a grid column is moved
        ' or inserted, the wrong data lands under these headers.
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(0).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(0).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(0).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(0).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(0).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(0).Cells(5).Value
        ' Update commits the pending record. It must come before the next AddNew, which starts a
        ' new record.
        data_rsB.Update()

        ' Same pattern for grid row 1. If the grid has fewer rows than an index used here, reading
        ' that row raises an error, the assignments are skipped and execution still continues down
        ' the method.
        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(1).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(1).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(1).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(1).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(1).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(1).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(2).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(2).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(2).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(2).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(2).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(2).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(3).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(3).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(3).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(3).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(3).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(3).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(4).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(4).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(4).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(4).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(4).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(4).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(5).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(5).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(5).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(5).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(5).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(5).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(6).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(6).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(6).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(6).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(6).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(6).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(7).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(7).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(7).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(7).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(7).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(7).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(8).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(8).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(8).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(8).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(8).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(8).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(9).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(9).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(9).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(9).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(9).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(9).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(10).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(10).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(10).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(10).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(10).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(10).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(11).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(11).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(11).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(11).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(11).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(11).Cells(5).Value
        data_rsB.Update()

        ' Grid row 12 follows the same six-field pattern. The row indices are hard-coded, so the
        ' number of exported rows does not depend on how many rows the grid actually has.
        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(12).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(12).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(12).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(12).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(12).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(12).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(13).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(13).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(13).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(13).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(13).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(13).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(14).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(14).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(14).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(14).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(14).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(14).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(15).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(15).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(15).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(15).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(15).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(15).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(16).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(16).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(16).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(16).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(16).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(16).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(17).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(17).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(17).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(17).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(17).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(17).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(18).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(18).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(18).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(18).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(18).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(18).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(19).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(19).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(19).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(19).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(19).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(19).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(20).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(20).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(20).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(20).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(20).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(20).Cells(5).Value
        data_rsB.Update()

        ' Grid row 21. Rows are written strictly in ascending index order, so the sheet keeps the
        ' grid's order.
        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(21).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(21).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(21).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(21).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(21).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(21).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(22).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(22).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(22).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(22).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(22).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(22).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(23).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(23).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(23).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(23).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(23).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(23).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(24).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(24).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(24).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(24).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(24).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(24).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(25).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(25).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(25).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(25).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(25).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(25).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(26).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(26).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(26).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(26).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(26).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(26).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(27).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(27).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(27).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(27).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(27).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(27).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(28).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(28).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(28).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(28).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(28).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(28).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(29).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(29).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(29).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(29).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(29).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(29).Cells(5).Value
        data_rsB.Update()

        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(30).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(30).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(30).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(30).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(30).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(30).Cells(5).Value
        data_rsB.Update()

        ' Grid row 31 is the last one written. Any grid rows after index 31 are never exported.
        data_rsB.AddNew()
        data_rsB.Fields(0).Value = Tabela_Raport.Rows(31).Cells(0).Value
        data_rsB.Fields(1).Value = Tabela_Raport.Rows(31).Cells(1).Value
        data_rsB.Fields(2).Value = Tabela_Raport.Rows(31).Cells(2).Value
        data_rsB.Fields(3).Value = Tabela_Raport.Rows(31).Cells(3).Value
        data_rsB.Fields(4).Value = Tabela_Raport.Rows(31).Cells(4).Value
        data_rsB.Fields(5).Value = Tabela_Raport.Rows(31).Cells(5).Value
        ' Final Update, for grid row 31. Errors from any of the preceding blocks do not stop the
        ' run from reaching the success message.
        data_rsB.Update()

        ' Shown while the recordset and connection are still open. MsgBox is modal, so the
        ' workbook stays open until the user dismisses the message.
        MsgBox("Dane zostały zapisane", MsgBoxStyle.Information, "Zalvanix")

        ' The recordset is closed before the connection it was opened on.
        data_rsB.Close()
        ' Closing the connection releases the workbook file for other programs.
        dat_objB.Close()


        ' Repaints the form after the modal messages and the file work.
        Me.Refresh()


    End Sub




End Class
