Option Explicit On

Public Class BusSettingsDialog

    ''' <summary>
    ''' Holds one comma-joined line per table row, at indices 0 to 64, so the bus list fits at most
    ''' 65 devices when saved.
    ''' </summary>
    Private CSFStringArray(64) As String 'Comma Separated Fields Array'

    Private dRow As DataRow 'Creates and object Data Row (dRow) as data row type which = a row of data contained within the RS485BusTable 
    Friend ActiveDeviceNumber As Integer = 0 ' declares a variable 
    Enum ColumnName 'This section means each number can be represented by a word 

        Number = 0
        Address = 1 'enable column 2 to be referred to as "address"
        Description = 2 'enable column 3 to be referred to as "description"
        PresentOnBus = 3 ' The software will treat column 4 as present on the bus
    End Enum

    Private Sub BusSettingsDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Replaces the shared table with a fresh copy from settings, so edits left after Cancel
        ' are discarded here.
        MainForm.RS485BusTable = GetBusTable() 'Create the bus table 

        DataGridView1.DataSource = MainForm.RS485BusTable


        DataGridView1.Columns.Remove("Active") ' excludes the Active column from being displayed on the form 
        Dim DGVRow As DataGridViewRow 'declare a variable Data Grid view row 
        Dim rowIndex As Integer ' declare a variable row index as an integer 

        Dim DGVCheckBx As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn() ' This code will create a checkbox column

        ' The checkbox values are real Booleans, which the Equals(True) test in btnSave relies on.
        DGVCheckBx.TrueValue = True
        DGVCheckBx.FalseValue = False

        DGVCheckBx.Name = "PresentOnBus"

        DataGridView1.Columns.Add(DGVCheckBx)

        ActiveDeviceNumber = 0
        rowIndex = 0 'Start at the first row 
        DGVRow = DataGridView1.Rows(rowIndex) 'Select specified row 

        For Each dRow In MainForm.RS485BusTable.Rows 'loop for every row in the bus table 

            If dRow("Active").ToString = "0" Then

                DGVRow.Cells("PresentOnBus").Value = False 'Inactive devices are left unchecked 

            Else

                DGVRow.Cells("PresentOnBus").Value = True
                ActiveDeviceNumber += 1
            End If

            rowIndex += 1 'move to the next row 
            ' The grid keeps a blank new-entry row after the bound rows, so this index still
            ' exists after the last table row.
            DGVRow = DataGridView1.Rows(rowIndex)

        Next

        If DataGridView1.Columns.Count > 4 Then 'Datagrid view will only show Columns 0, 1 ,2 3
            '4 = active checkbox 
            '5 = PresentOnBus

            DataGridView1.Columns.Remove("Active") ' remove the active column 

        End If

        lblActiveDev.Text = ActiveDeviceNumber.ToString 'Update label with active device number
        lblTotalDev.Text = MainForm.RS485BusTable.Rows.Count ' Take number of rows of data and display in Text
        Timer1.Start() 'Start the timer once load has occured 


    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click 'after canel is clicked 

        DataGridView1.Columns.Remove("PresentOnBus") 'presentonBus column also removed 
        DataGridView1.Columns.Clear() 'remove all columns from the grid 
        Me.DialogResult = DialogResult.Cancel 'Hide the form

    End Sub


    Public Function GetBusTable() As DataTable ' we have a function here and we have defined a data table as an output (the result 
        Dim dRow As DataRow 'Declare variable row data 
        Dim TotalColumns As Integer

        Dim BusTable As New DataTable()

        Dim strPath As String

        Dim intLoop As Integer
        Dim intTotalLength As Integer

        Dim arrString(1, 1) As String
        Dim Columns(1) As DataColumn
        Dim Fields() As String

        strPath = My.Application.Info.DirectoryPath
        intLoop = 0

        'Add Number Column 

        BusTable.Columns.Add("Number", Type.GetType("System.String"))


        'Add Address Column
        BusTable.Columns.Add("Address", Type.GetType("System.String"))

        ' Address alone becomes the primary key, so two rows with the same address are rejected
        ' and reach the DataError handler.
        Columns(0) = BusTable.Columns(ColumnName.Address)

        'Add Description Column

        BusTable.Columns.Add("Description", Type.GetType("System.String"))


        'Add Active Column

        BusTable.Columns.Add("Active", Type.GetType("System.String"))

        BusTable.PrimaryKey = Columns

        Try
            'load data from Settings
            intTotalLength = My.Settings.RS485Bus.Count
            ' The first saved line fixes the field count; a later line with fewer fields, or a
            ' first line with fewer than four, throws and leaves the table with no rows.
            Fields = My.Settings.RS485Bus(0).Split(","c)
            TotalColumns = Math.Min(UBound(Fields), 3) 'get total columns (a comma in a Description adds none)
            ' Sized one row larger than needed; only rows 0 to intTotalLength - 1 are filled.
            ReDim arrString(intTotalLength, TotalColumns)

            For i = 0 To intTotalLength - 1

                Fields = My.Settings.RS485Bus(i).Split(","c)
                ' A comma typed into a Description stays in it: Active is the line's last field.
                If UBound(Fields) > 3 Then Fields = {Fields(0), Fields(1), String.Join(",", Fields, 2, UBound(Fields) - 2), Fields(UBound(Fields))}

                For j = 0 To TotalColumns

                    arrString(i, j) = Fields(j)

                    Dim foundAt = InStr(arrString(i, j), vbLf, CompareMethod.Binary)

                    Do Until foundAt = 0

                        ' Drops each line feed character, so "A" LF "B" becomes "AB"; carriage
                        ' returns are kept.
                        arrString(i, j) = Strings.Left(arrString(i, j), foundAt - 1) & Mid(arrString(i, j), foundAt + 1)
                        foundAt = InStr(arrString(i, j), vbLf, CompareMethod.Binary)

                    Loop

                Next j


            Next i

            ' Set once every line has parsed, before any row is added to the table.
            MainForm.TableExsist = True

            'Load the table
            For intLoop = 0 To intTotalLength - 1


                'declare new row
                dRow = BusTable.NewRow

                'assign values
                dRow("Number") = arrString(intLoop, 0)
                dRow("Address") = arrString(intLoop, 1)
                dRow("Description") = arrString(intLoop, 2)
                dRow("Active") = arrString(intLoop, 3)

                'add row to table
                BusTable.Rows.Add(dRow)

            Next intLoop

        Catch Excep As Exception

            ' Empty or missing settings end up here, and an empty table with its four columns is
            ' still returned.
            MessageBox.Show(Excep.Message)

        End Try


        Return BusTable

    End Function

    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit

        ' Mono's grid goes on from here to a fresh new row, which cancels the row being added and
        ' throws, unless that row is first committed to the table. Until its Address is valid it
        ' stays pending as the last row, with the new row turned off so Mono does not move on.
        If e.RowIndex = DataGridView1.Rows.Count - 1 Then
            Try
                BindingContext(DataGridView1.DataSource).EndCurrentEdit()
                DataGridView1.AllowUserToAddRows = True
            Catch ex As DataException
                DataGridView1.AllowUserToAddRows = False
                If TypeOf ex Is ConstraintException Then DataGridView1_DataError(sender, New DataGridViewDataErrorEventArgs(ex, e.ColumnIndex, e.RowIndex, DataGridViewDataErrorContexts.Commit))
            End Try
        End If

    End Sub

    Private Sub DataGridView1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEnter

        ' Once an added row is committed, Mono's grid shows one row more than the table holds, with
        ' nothing behind it to take a value. When that row is entered, the grid is rebuilt from the
        ' table, keeping the PresentOnBus ticks, and a new row is started in its place.
        If e.RowIndex >= BindingContext(DataGridView1.DataSource).Count Then BeginInvoke(New MethodInvoker(AddressOf RenewNewRow))

    End Sub

    Private Sub RenewNewRow()

        Dim manager = CType(BindingContext(DataGridView1.DataSource), CurrencyManager)

        If DataGridView1.CurrentCell Is Nothing OrElse DataGridView1.CurrentCell.RowIndex < manager.Count Then Exit Sub

        Dim present = DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("PresentOnBus").Value).ToArray()
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.CurrentCell = Nothing
        manager.Refresh()

        For i As Integer = 0 To manager.Count - 1
            DataGridView1.Rows(i).Cells("PresentOnBus").Value = present(i)
        Next

        DataGridView1.AllowUserToAddRows = True
        DataGridView1.CancelEdit() ' Mono starts the new row here

    End Sub

    ''' <summary>
    ''' Appends to whatever each slot already holds, so btnSave must empty the slots first or the
    ''' new text joins the old.
    ''' </summary>
    Private Sub PrintColumns(ByVal reader As DataTableReader)
        Dim rowIndex As Integer = 0

        While reader.Read

            For i As Integer = 0 To (reader.FieldCount - 1)

                If i < (reader.FieldCount - 1) Then

                    ' Values are joined with no quoting; GetBusTable keeps a comma typed into a
                    ' Description in it.
                    CSFStringArray(rowIndex) += reader(i).ToString & ","


                Else

                    CSFStringArray(rowIndex) += reader(i).ToString

                End If

            Next i
            rowIndex += 1


        End While

    End Sub


    Private Sub DataGridView1_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        ' Any data error in the grid is reported as a duplicate address.
        MessageBox.Show("Duplicated value in the Address Field: " & e.ToString)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click 'Once all data has been formatted and validated 

        ' This is executed when the save button has been clicked

        Dim packageAddress As String

        Dim TotalRows As Integer = 0
        Dim i As Integer
        Dim strFilter As String
        Dim arrDevices() As DataRow

        Dim sort As String


        strFilter = "Number >= 0"
        sort = "Number ASC"

        packageAddress = My.Application.Info.DirectoryPath 'Find the current directory path 

        For j As Integer = 0 To UBound(CSFStringArray)
            CSFStringArray(j) = ""
        Next

        Dim RowsInTable As Integer = MainForm.RS485BusTable.Rows.Count ' assigns the number of rows in the table to RowsInTable

        For i = 0 To RowsInTable - 1 'Loops for every row in the table starting from 0 until it has looped for every row in the table 

            Dim Row As DataRow = MainForm.RS485BusTable.Rows(i) ' retrieves the data from the bus table for each row 


            ' Grid row i is taken as table row i, which holds only while the grid shows rows in
            ' table order.
            ' A row added in the grid has no checkbox value until it is ticked, so the value is
            ' compared from the True side.
            If True.Equals(DataGridView1.Rows(i).Cells("PresentOnBus").Value) Then 'If the PresentOnBus checkbox is set to true then the Active cell will be set to 1

                Row("Active") = "1"

            Else

                Row("Active") = "0" 'Otherwise it will be set to 0 

            End If

        Next

        arrDevices = MainForm.RS485BusTable.Select(strFilter, sort)

        For i = 0 To arrDevices.GetUpperBound(0)


        Next i


        Dim data(0) As DataTable

        data(0) = MainForm.RS485BusTable

        ' print the data pulled from the data table 

        Dim dataReader As DataTableReader = New DataTableReader(data)

        Try

            ' The number of lines written back to settings is the table's row count at this point.
            TotalRows = MainForm.RS485BusTable.Rows.Count 'TotalROws is the number of rows in the bus table

            Do
                PrintColumns(dataReader) ' Write string of all rows and columns in the data table 

            Loop While dataReader.NextResult

        Catch excp As IndexOutOfRangeException ' more rows than the 65 the bus list holds: nothing is saved
            MessageBox.Show(excp.Message)
            Exit Sub
        Finally

            If dataReader IsNot Nothing Then
                dataReader.Dispose() 'Releases all resources occupied by dataReader
            End If
        End Try


        'Save to My.Settings 
        Try

            My.Settings.RS485Bus.Clear() 'clears the data held in the Settings RS485Bus

            For j As Integer = 0 To TotalRows - 1 'for each row in the table 

                My.Settings.RS485Bus.Add(CSFStringArray(j)) 'Add CSFString Array (contains table information) to the settings RS485Bus 

            Next

            MainForm.ToolStripComboBox1.Items.Clear() 'clear the mainform comboBox before the RS485 devices are listed again

            MainForm.DisplayDeviceAddresses()

        Catch excp As Exception

            MessageBox.Show(excp.Message)

        End Try

        MainForm.ToolStripStatusLabel8.Text = "Total Devices: " & TotalRows


        ' The form is hidden rather than closed, so the grid's columns are cleared here for the
        ' next load to rebuild them.
        DataGridView1.Columns.Remove("PresentOnBus")
        DataGridView1.Columns.Clear()


        Me.DialogResult = DialogResult.Cancel 'hides the form after data has been saved 
    End Sub

    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown

        Dim Row As Integer
        Dim Col As Integer

        Row = DataGridView1.CurrentCell.RowIndex
        Col = DataGridView1.CurrentCell.ColumnIndex

        Console.WriteLine("Raw: " & Row & "Col: " & Col)

    End Sub

    Private Sub DataGridView1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DataGridView1.KeyPress

    End Sub

    Private Sub CheckCell(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        Dim Key As Short = Asc(e.KeyChar)

        ' Backspace is code 8 and must pass so entries can be corrected.
        If IsNumeric(Chr(Key)) = False And Key <> 8 Then
            ' And binds tighter than Or, so this rejects codes below 65, 71 to 96 and above 102;
            ' 'c' (99) passes and 'G' (71) is dropped.
            If Key < 65 Or Key > 70 And Key < 97 Or Key > 102 Then
                e.Handled = True
            End If
        End If


        If Key = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub DataGridView1_EditingControlShowing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing

        Dim CellX As Integer = DataGridView1.CurrentCell.ColumnIndex

        Try


            ' address column 
            If CellX = ColumnName.Address Then


                ' The grid reuses one editing TextBox for its text columns, so the hex filter must
                ' be detached for other columns or it would also block typing in Description.
                RemoveHandler e.Control.KeyPress, AddressOf CheckCell   ' attached once, however often edited
                AddHandler e.Control.KeyPress, AddressOf CheckCell

            Else

                ' The address column attaches the filter once at most, so this clears it.
                RemoveHandler e.Control.KeyPress, AddressOf CheckCell
                RemoveHandler e.Control.KeyPress, AddressOf CheckCell
            End If

        Catch ex As Exception

        End Try


    End Sub

    Private Sub DataGridView1_DataBindingComplete(ByVal sender As Object, ByVal e As DataGridViewBindingCompleteEventArgs) Handles DataGridView1.DataBindingComplete

        ActiveDeviceNumber = 0

        If DataGridView1.Columns.Count > 4 Then 'Datagrid view will only show Columns 0, 1 ,2 3
            '4 = active checkbox 
            '5 = PresentOnBus

            DataGridView1.Columns.Remove("Active") ' remove the active column 

        End If

    End Sub

    Private Sub DataGridView1_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellLeave

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Dim currentGridRow As DataGridViewRow
        Dim rowIndex As Integer = 0

        ' Stopped first so the checkbox states are written once per Start, one second after
        ' loading.
        Timer1.Stop()

        Try

            currentGridRow = DataGridView1.Rows(rowIndex)

            For Each dRow In MainForm.RS485BusTable.Rows 'Fore every row of data

                If dRow("Active").ToString = "0" Then 'if the Row is marked as 0 

                    currentGridRow.Cells("PresentOnBus").Value = False 'leave the checkbox unchecked 

                Else

                    currentGridRow.Cells("PresentOnBus").Value = True 'And click the checkbox
                    ' Adds to the count already held, without resetting it here.
                    ActiveDeviceNumber += 1 'increment active device number by 1 

                End If

                rowIndex += 1 'check next row
                currentGridRow = DataGridView1.Rows(rowIndex) ' grab next row 

            Next


        Catch excp As Exception

            MessageBox.Show(excp.Message)

        End Try

    End Sub
End Class
