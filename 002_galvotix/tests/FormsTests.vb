Imports System.IO
Imports galvotix

''' <summary>
''' The dialogs' rules, through the program's own forms: Configurations (import, save, reload,
''' close prompt, export), Battery State, Set Identifier and About.
''' </summary>
Public Class FormsTests

    ''' <summary>
    ''' The file the Configurations form loads and saves; the tests delete it so runs start with no
    ''' rows.
    ''' </summary>
    Private Shared ReadOnly strConfigFile As String = Path.Combine(Path.GetDirectoryName(My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData), "HogSConfigurations.xml")

    ''' <summary>
    ''' Each call gives a new path, ".csv" added to a fresh temporary file name.
    ''' </summary>
    Private Shared Function WriteCsv(ByVal ParamArray lines() As String) As String
        Dim strFile As String = Path.GetTempFileName() & ".csv"
        File.WriteAllLines(strFile, lines)
        Return strFile
    End Function

    ''' <summary>
    ''' Rows marked Deleted stay in the table until changes are accepted, so they are skipped; each
    ''' row is joined by commas for comparison.
    ''' </summary>
    Private Shared Function Rows(ByVal frm As frmHogConfigurations) As List(Of String)
        Return frm.DsHogConfigurations1.Tables(0).Rows.Cast(Of DataRow)().Where(Function(r) r.RowState <> DataRowState.Deleted).
            Select(Function(r) String.Join(",", r.ItemArray)).ToList()
    End Function

    <Fact>
    Public Sub Start_ListsThePortsShowsNoConnectionAndCleansOldExportFiles()
        ' Written before frmMain is built, whose start must remove it.
        Dim strOldExport As String = New clsSharedFunctions().tempFileName()
        File.WriteAllText(strOldExport, "left by an earlier run")
        ' Two names asked for at once differ.
        Assert.NotEqual(New clsSharedFunctions().tempFileName(), New clsSharedFunctions().tempFileName())
        Using frm As New frmMain
            frm.Show()
            Assert.False(File.Exists(strOldExport))
            Assert.Equal("No connection has been made", frm.UltraStatusBar1.Panels.Item("pnlDeviceAwake").Text)
            Dim cmbPort = CType(frm.UltraToolbarsManager1.Tools("cmbComPort"), Infragistics.Win.UltraWinToolbars.ComboBoxTool)
            ' The port combo lists exactly the system's port names, in the same order.
            Assert.Equal(IO.Ports.SerialPort.GetPortNames(), cmbPort.ValueList.ValueListItems.Cast(Of Infragistics.Win.ValueListItem)().Select(Function(i) i.DisplayText))
        End Using
    End Sub

    <Fact>
    Public Sub Configurations_ImportReplacesAnIdentifiersRows_SavesReloadsAndExports()
        If File.Exists(strConfigFile) Then File.Delete(strConfigFile)
        Using user As New DialogAnswerer
            Dim frm As New frmHogConfigurations
            frm.Show()
            user.FileName = WriteCsv("Identifier,Channel No.,Sensor Type,Units,Serial No.", "HOG000000001,1,Temp,C,S1", "HOG000000001,2,Humidity,%,S2", "HOG000000002,1,Temp,C,S3")
            frm.btnImport.PerformClick()
            ' A second import of one identifier replaces that identifier's rows and keeps the others.
            user.FileName = WriteCsv("Identifier,Channel No.,Sensor Type,Units,Serial No.", "HOG000000001,5,Pressure,kPa,S9")
            frm.btnImport.PerformClick()
            ' Rows kept from earlier come first, then the imported ones.
            Assert.Equal({"HOG000000002,1,Temp,C,S3", "HOG000000001,5,Pressure,kPa,S9"}, Rows(frm))
            ' A later line with a field too many is reported, and the lines before it change nothing.
            user.FileName = WriteCsv("Identifier,Channel No.,Sensor Type,Units,Serial No.", "HOG000000002,4,Temp,C,S4", "HOG000000001,6,Temp,C,S6,extra")
            frm.btnImport.PerformClick()
            Assert.True(user.HasMessage("Error importing"))
            ' The valid line before the faulty one was not added either.
            Assert.Equal({"HOG000000002,1,Temp,C,S3", "HOG000000001,5,Pressure,kPa,S9"}, Rows(frm))

            ' Closing with unsaved changes asks first; No keeps the window open.
            user.Answer = "No"
            frm.Close()
            Assert.True(user.HasMessage("The form has changes"))
            Assert.True(frm.Visible)

            ' After saving, closing asks nothing, which the cleared message list proves.
            frm.btnSave.PerformClick()
            Assert.True(File.Exists(strConfigFile))
            user.Messages.Clear()
            frm.Close()
            Assert.Empty(user.Messages)

            ' A new form reads the saved file back.
            Dim frmAgain As New frmHogConfigurations
            frmAgain.Show()
            Assert.Equal({"HOG000000002,1,Temp,C,S3", "HOG000000001,5,Pressure,kPa,S9"}, Rows(frmAgain))

            user.FileName = Path.GetTempFileName() & ".xls"
            frmAgain.btnExport.PerformClick()
            Using xls As FileStream = File.OpenRead(user.FileName)
                ' NPOI reads the exported .xls workbook; row 0 holds the headers.
                Dim sheet = New NPOI.HSSF.UserModel.HSSFWorkbook(xls).GetSheetAt(0)
                Assert.Equal("Identifier", sheet.GetRow(0).GetCell(0).StringCellValue)
                ' Rows follow the grid's sort on Identifier.
                Assert.Equal("HOG000000001", sheet.GetRow(1).GetCell(0).StringCellValue)
                ' Row 2 is HOG000000002's, serial S3.
                Assert.Equal("S3", sheet.GetRow(2).GetCell(4).StringCellValue)
            End Using
            frmAgain.Close()
        End Using
        File.Delete(strConfigFile)
    End Sub

    <Fact>
    Public Sub Configurations_ImportWithWrongColumnCountIsReported()
        Using user As New DialogAnswerer
            Dim frm As New frmHogConfigurations
            frm.Show()
            Dim rowsBefore As List(Of String) = Rows(frm)
            user.FileName = WriteCsv("Identifier,Channel No.,Sensor Type,Units", "HOG000000001,1,Temp,C")
            frm.btnImport.PerformClick()
            Assert.True(user.HasMessage("Invalid column count"))
            Assert.Equal(rowsBefore, Rows(frm))
            frm.Dispose()
        End Using
    End Sub

    ''' <summary>
    ''' 6.51 V is still yellow and 6.5 V is already red with the flat-battery text, placing the
    ''' boundary at 6.5 inclusive.
    ''' </summary>
    <Theory>
    <InlineData(7.7, "picBatteryGreen", False)>
    <InlineData(6.51, "picBatteryYellow", False)>
    <InlineData(6.5, "picBatteryRed", True)>
    Public Sub BatteryState_LevelFollowsTheVoltage(ByVal voltage As Decimal, ByVal picShown As String, ByVal blnFlatText As Boolean)
        Using frm As New frmBatteryState(voltage)
            frm.Show()
            ' The level shown is visible and brought in front of the others.
            Dim pic As Control = frm.Controls.Find(picShown, True)(0)
            Assert.True(pic.Visible)
            ' Child index 0 is the front of the z-order.
            Assert.Equal(0, pic.Parent.Controls.GetChildIndex(pic))
            Assert.Equal(blnFlatText, frm.lblStatusDescription.Text.StartsWith("At 6.5 volts"))
            ' The label shows the voltage as the current culture formats a Decimal.
            Assert.Equal("Voltage : " & voltage, frm.lblVoltage.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SetIdentifier_OkOnlyAtExactlyTwelveCharacters()
        Using frm As New frmSetIdentifier
            frm.Show()
            ' Eleven characters leave OK disabled; twelve enable it.
            frm.UTEDeviceID.Text = "HOG00000001"
            Assert.False(frm.btnOK.Enabled)
            frm.UTEDeviceID.Text = "HOG000000012"
            Assert.True(frm.btnOK.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub About_ShowsTheFileVersion()
        ' Only the first three parts of the file version appear in the caption.
        Dim version As String() = FileVersionInfo.GetVersionInfo(GetType(frmAbout).Assembly.Location).FileVersion.Split("."c)
        Using frm As New frmAbout
            frm.Show()
            Assert.Equal("About v" & version(0) & "." & version(1) & "." & version(2), frm.ULVersionNo.Text)
        End Using
    End Sub
End Class
