Imports System.IO

''' <summary>
''' Form that allow the management of datahog configuration
''' 
''' Ideally the configuration of this app is obtained from the hardware device. i.e. connect to
''' the device by virtue of the port number selected on the frmDataHogUsb form (the main UI port selected)
''' but the problems are quite a few with this:
''' 1. Hog needs to be in command mode to execute the firmware command 00CL to obtain the configuration
''' of the sensor termed to this app as channel configuration
''' 4. The firmware used has a very small buffer to return dataset of information hence making it very
''' inefficient for returning things like serial, firmware and channel info configuration data. A non
''' volatile memory should be implemented to store and return the information in one lump
''' 
''' For launch version will have manual configuration. For easier configuration, an import-export
''' facilities will be employed for:
''' 1. A user to configure a number of dataHog and be able to restore the information when swapped
''' 2. To share with other users as required.
''' 3. Use the excel export as a form of print
''' </summary>
''' <remarks></remarks>
Public Class frmHogConfigurations

    ''' <summary>
    ''' Persist configurations if changes in the grid is detected (or even not, all rows input would 
    ''' count as changes)
    ''' </summary>
    Private Sub frmHogConfigurations_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DsHogConfigurations1.HasChanges Then
            Dim result As MsgBoxResult = MsgBox("The form has changes are you sure you want to exit", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Application.ProductName)
            If result = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frmHogConfigurations_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Dropping the last folder of the all-users data path (the version folder) puts the file
        ' one level up. This path must match the one built in btnSave_Click.
        Dim appDataLocation As String = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData.Substring(0, My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData.LastIndexOf(Path.DirectorySeparatorChar)) & "\HogSConfigurations.xml"
        If (File.Exists(appDataLocation)) Then ' Pass the file path and the file name to the ReadXml method.
            Me.DsHogConfigurations1.ReadXml(appDataLocation)
            ' Without this, every loaded row counts as a change, so closing would prompt and Save
            ' would rewrite the file.
            Me.DsHogConfigurations1.AcceptChanges() 'reset changes which gets applied in the previous line as updates
        Else ' File doesn't exist create a new data table
            Me.DsHogConfigurations1 = New dsHogConfigurations
        End If

        ' The grid is rebound here because the designer bound it to the instance that may have
        ' just been replaced.
        Me.UGDataHogConfigurations.DataSource = Me.DsHogConfigurations1.Tables(0)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Note: This function loops through the data from down-up for adding. Reason being, if new hog is added,
    ''' it might need to replace an existing hog (same key is entered) and the user would assume that this 
    ''' will be added at the bottom.
    ''' </summary>
    ''' <remarks> Sub imports .csv format onto existing DataHogConfigurations.DHConfigs tables </remarks>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Try
            Me.OpenFileDialog1.DefaultExt = ".csv"
            Me.OpenFileDialog1.Filter = "Comma Separated Values (*.csv)|*.csv"
            ' This clears the designer's default "OpenFileDialog1" name.
            Me.OpenFileDialog1.FileName = "" 'reset path if any 
            If Me.OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                If Not Me.OpenFileDialog1.FileName = "" Then
                    Dim sourceFile() As String = File.ReadAllLines(Me.OpenFileDialog1.FileName)

                    Dim hogConfiguration = New dsHogConfigurations()

                    'check header
                    Dim columnCount As Integer = sourceFile.First().Split(",").Length
                    ' An empty file throws on First() and is reported by the catch below.
                    If columnCount <> 5 Then
                        Throw New Exception("Invalid column count. Expecting 5 columns (Identifier, Channel Number, Sensor Type, Units and Serial No.)")
                    End If

                    Dim id As String = ""
                    For Each line As String In sourceFile.Skip(1)
                        Dim fields = From field In line.Split(",") Select field
                        Dim datarow = hogConfiguration.Tables(0).Rows.Add()
                        ' More than 5 fields, or a value that cannot convert to its column type,
                        ' throws and ends the import with a message. Fields may not contain
                        ' commas, since the split ignores quotes.
                        datarow.ItemArray = fields.ToArray()
                    Next

                    ' The master is changed only once every line has been read.
                    For Each datarow As DataRow In hogConfiguration.Tables(0).Rows
                        ' The master is scanned only when the identifier changes, once per run of
                        ' lines for a device (lines A, A, B give two scans). Only the master loses
                        ' rows, so imported rows already added for the same device are kept.
                        If datarow("Identifier") <> id Then
                            ' Deleting a row that was added but never saved removes it from the
                            ' collection and shifts later indices down. Walking backwards keeps
                            ' the indices still to visit valid.
                            For i As Integer = DsHogConfigurations1.Tables(0).Rows.Count - 1 To 0 Step -1 'get the count and do it backwards to account for deleted rows
                                ' Rows deleted earlier stay in the collection until AcceptChanges,
                                ' and reading their values throws, so they are skipped.
                                If Not DsHogConfigurations1.Tables(0).Rows(i).RowState = DataRowState.Deleted Then
                                    If DsHogConfigurations1.Tables(0).Rows(i)("Identifier") = datarow("Identifier") Then
                                        DsHogConfigurations1.Tables(0).Rows(i).Delete()
                                    End If
                                End If
                            Next
                        End If

                        id = datarow("Identifier")
                    Next

                    'merge into master
                    Me.DsHogConfigurations1.Merge(hogConfiguration)
                Else
                    MsgBox("No file selected", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Application.ProductName)
                End If
            End If
        Catch ex As Exception
            MsgBox("Error importing: " & ex.Message, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Application.ProductName)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Me.DsHogConfigurations1.HasChanges Then
            Dim appDataLocation As String = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData.Substring(0, My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData.LastIndexOf(Path.DirectorySeparatorChar))
            If Not Directory.Exists(appDataLocation) Then Directory.CreateDirectory(appDataLocation)
            Me.DsHogConfigurations1.WriteXml(appDataLocation & "\HogSConfigurations.xml")

            ' This clears the changed state so closing no longer prompts.
            Me.DsHogConfigurations1.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' Sub that exports grid data to excel format
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Try
            Me.SaveFileDialog1.DefaultExt = ".xls"
            Me.SaveFileDialog1.Filter = "Excel (*.xls)|*.xls"
            Me.SaveFileDialog1.FileName = "datahog_settings_export"
            If Me.SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The export follows the grid's current layout and sort order.
                Me.UltraGridExcelExporter1.Export(Me.UGDataHogConfigurations, Me.SaveFileDialog1.FileName)
            End If
        Catch ex As Exception
            MsgBox("Error exporting: " & ex.Message, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Application.ProductName)
        End Try
    End Sub
End Class
