' Keeps the main form's serial-port, sensor, tolerance and feature-name controls in step with
' My.Settings, writing each edit back when the user leaves a text box or closes or changes a combo
' box. Numeric text boxes store a value only if IsNumeric accepts it; otherwise they fall back to
' the stored setting, so the box ends up showing what is saved. Combo box SelectedIndexChanged
' handlers write only while AppSettings.FormIsLoded is True. SensorCounter clears that flag while
' it rebuilds the grids and the sensor list, so the changes it causes in code are not saved as
' user choices. Every event handler logs the stack trace of any exception through
' DebugdateiSchreibenUndSchliessen instead of letting it escape.
Partial Public Class FrmHaupt
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.

    Private Sub TbxBaudRate_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TbxBaudRate.MouseLeave
        Try
            ' Non-numeric text is not stored, and the else branch restores the saved baud rate.
            ' For numeric text, integer division by 1 turns the string into a whole number before
            ' it is stored. The box is then refilled from the setting so it shows the value that
            ' was kept.
            If IsNumeric(sender.Text) Then
                sender.Text = (sender.Text.Replace(",", ".")) 'am punkt kann er rechnen
                My.Settings.BaudRate = sender.Text \ 1
                sender.Text = My.Settings.BaudRate
            Else
                sender.Text = My.Settings.BaudRate
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub CbxSensor_DropDownClosed(sender As Object, e As EventArgs) Handles CbxSensor.DropDownClosed
        Try
            My.Settings.ValueFromSensor = CbxSensor.Text
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub CbxSensor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbxSensor.SelectedIndexChanged
        Try
            ' The FormIsLoded guard keeps index changes made in code, such as SensorCounter
            ' refilling CbxSensor, from overwriting the saved choice. The DropDownClosed handler
            ' above writes without this check.
            If AppSettings.FormIsLoded Then My.Settings.ValueFromSensor = CbxSensor.Text
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    Private Sub cbxParity_DropDownClosed(sender As Object, e As EventArgs) Handles CbxParity.DropDownClosed
        Try
            ' The displayed parity text is passed through getParityIndex, and its result, not the
            ' text, is stored.
            My.Settings.Parity = getParityIndex(CStr(sender.Text))
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub cbxParity_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbxParity.SelectedIndexChanged
        Try
            If AppSettings.FormIsLoded Then My.Settings.Parity = getParityIndex(CStr(sender.Text))
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    Private Sub cbxStopBits_DropDownClosed(sender As Object, e As EventArgs) Handles CbxStopBits.DropDownClosed
        Try
            ' Unlike the parity and handshake DropDownClosed handlers, this one also checks
            ' FormIsLoded.
            If AppSettings.FormIsLoded Then My.Settings.StopBits = getStopBitsIndex(CStr(sender.Text))
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub cbxStopBits_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbxStopBits.SelectedIndexChanged
        Try
            If AppSettings.FormIsLoded Then My.Settings.StopBits = getStopBitsIndex(CStr(sender.Text))
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub CbxHandshakes_DropDownClosed(sender As Object, e As EventArgs) Handles CbxHandshakes.DropDownClosed
        Try
            My.Settings.Handshake = getHandshakeIndex(CStr(sender.Text))
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    Private Sub CbxHandshakes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbxHandshakes.SelectedIndexChanged
        Try
            If AppSettings.FormIsLoded Then My.Settings.Handshake = getHandshakeIndex(CStr(sender.Text))
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub CbxSensorenCounter_DropDownClosed(sender As Object, e As EventArgs) Handles CbxSensorsCounter.DropDownClosed
        Try
            SensorCounter(CbxSensorsCounter.Text)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub CbxSensorenCounter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbxSensorsCounter.SelectedIndexChanged
        Try
            If AppSettings.FormIsLoded Then
                SensorCounter(CbxSensorsCounter.Text)
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the sensor-dependent parts of the form for a count given as text, which must
    ''' convert with CDbl and CInt. If it does not, the Catch logs the error and the grids stay as
    ''' far as they got. Every path returns True, including after a logged exception, so the result
    ''' carries no success information.
    ''' </summary>
    Private Function SensorCounter(SensorsCounter As String) As Boolean

        Try

            ' Nothing is rebuilt when the port-settings grid already has as many rows as
            ' requested; for example, "3" with 3 rows returns at once.
            If CDbl(SensorsCounter) = DGVPortsSettings.Rows.Count Then Return True

            ' Cleared before the rebuild so the SelectedIndexChanged handlers fired by refilling
            ' CbxSensor do not write settings. It is set True again only at the end, so an
            ' exception in between leaves it False.
            AppSettings.FormIsLoded = False

            CreateDGVPortsSettings()

            AppSettings.Sensors = UpdateSensorList()

            With DGVMeasurementData

                .RowCount = CInt(SensorsCounter)

                .Columns("Value").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

                ' With "4" the grid has rows 0 to 3, and their headers read 1 to 4. The panel
                ' height is then recomputed for the new row count.
                For row = 0 To .RowCount - 1
                    .Rows(row).HeaderCell.Value = (row + 1).ToString
                Next
                PanMeasurementValues.Height = PanMeasurementValuesHeight()

                .Refresh()
            End With

            With CbxSensor
                .Items.Clear()

                For SensorCount = 1 To CInt(SensorsCounter)
                    .Items.Add(SensorCount.ToString)
                Next

                ' Restores the saved sensor choice while it lies within the list; otherwise the first
                ' sensor is selected.
                Select Case My.Settings.ValueFromSensor <= CbxSensor.Items.Count
                    ' With four items, a saved value of 3 selects "3", while a saved 6 fails the
                    ' check and index 0 selects "1".
                    Case True : CbxSensor.Text = My.Settings.ValueFromSensor
                    Case False : CbxSensor.SelectedIndex = 0
                End Select

            End With

            AppSettings.FormIsLoded = True

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

        Return True

    End Function

    Private Sub TbxDataBits_MouseLeave(sender As Object, e As EventArgs) Handles TbxDataBits.MouseLeave
        Try
            ' Follows the baud rate pattern: numeric text is stored as a whole number through
            ' integer division by 1, and anything else is replaced with the saved data bits.
            If IsNumeric(sender.Text) Then
                sender.Text = (sender.Text.Replace(",", ".")) 'am punkt kann er rechnen
                My.Settings.DataBits = sender.Text \ 1
                sender.Text = My.Settings.DataBits
            Else
                sender.Text = My.Settings.DataBits
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub TbxLowerTolerance_MouseLeave(sender As Object, e As EventArgs) Handles TbxLowerTolerance.MouseLeave
        Try
            ' Unlike baud rate and data bits, the tolerance text is assigned without integer
            ' division. The box is refilled from the setting afterwards.
            If IsNumeric(sender.Text) Then
                sender.Text = (sender.Text.Replace(",", ".")) 'am punkt kann er rechnen
                My.Settings.LowerTolerance = sender.Text
                sender.Text = My.Settings.LowerTolerance
            Else
                sender.Text = My.Settings.LowerTolerance
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub TbxUpperTolerance_MouseLeave(sender As Object, e As EventArgs) Handles TbxUpperTolerance.MouseLeave
        Try
            If IsNumeric(sender.Text) Then
                sender.Text = (sender.Text.Replace(",", ".")) 'am punkt kann er rechnen
                My.Settings.UpperTolerance = sender.Text
                sender.Text = My.Settings.UpperTolerance
            Else
                sender.Text = My.Settings.UpperTolerance
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub TbxNominal_MouseLeave(sender As Object, e As EventArgs) Handles TbxNominal.MouseLeave
        Try
            ' Handled like the tolerances, with LastNominalValue as the stored value.
            If IsNumeric(sender.Text) Then
                sender.Text = (sender.Text.Replace(",", ".")) 'am punkt kann er rechnen
                My.Settings.LastNominalValue = sender.Text
                sender.Text = My.Settings.LastNominalValue
            Else
                sender.Text = My.Settings.LastNominalValue
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub TbxFeatureName_MouseLeave(sender As Object, e As EventArgs) Handles TbxFeatureName.MouseLeave
        Try
            ' Any non-empty text, including text of only spaces, is upper-cased and saved. An
            ' emptied box is refilled with the saved feature name.
            If sender.Text <> String.Empty Then
                sender.Text = sender.Text.ToString.ToUpper
                My.Settings.FeatureName = sender.Text
            Else
                sender.Text = My.Settings.FeatureName
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub PicInfoAbout_MouseHover(sender As Object, e As EventArgs) Handles PicInfoAbout.MouseHover
        Try
            ' The culture is switched to en-US before the tooltip shows entry 92 of
            ' Language_Strings_For_Menu at the picture's right edge (x = Width, y = 0).
            My.Application.ChangeCulture("en-US")
            myToolTip.Show(Language_Strings_For_Menu(92), PicInfoAbout, PicInfoAbout.Width, 0)

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    Private Sub PicInfoAbout_MouseLeave(sender As Object, e As EventArgs) Handles PicInfoAbout.MouseLeave
        Try
            My.Application.ChangeCulture("en-US")
            ' RemoveAll clears every tooltip registered on myToolTip, not only the one shown on
            ' hover.
            myToolTip.RemoveAll()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes the base Form disposal run even if disposing the components container
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
