' Adds a generic feature and a matching dimension to the active part program, using values the
' user last chose and that are kept in My.Settings. PicWriteCommand_Click drives it: it points
' PCD.Cmds at the active program's commands, gets a feature name from CreateCallExternamCommand,
' and then calls CreateGENERICFeature and CreateDimenstioCommand with that name.
' CbxFeatureType_DropDownClosed writes LastFeatureType, which both builders read along with
' LastAxis, LastNominalValue and the tolerances. PCD.Cmd is shared working state: each Add
' replaces it, and every field write that follows goes to the newest command.
Imports MeasurementProgram
Imports MeasurementProgram.MeasurementItem
Imports System.Security.Cryptography
Imports System.Windows.Forms
Partial Public Class FrmHaupt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds a generic construction command and fills its fields from the saved settings. Returns
    ''' True once the ID is written, or False after logging when any step throws. On return, PCD.Cmd
    ''' is the new command.
    ''' </summary>
    Public Function CreateGENERICFeature(FeauterId As String) As Boolean
        Try
            PCD.Cmd = PCD.Cmds.Add(MeasurementProgram.OBTYPE.GENERIC_CONSTRUCTION, True)
            PCD.Cmd.Marked = True

            ' Both the nominal and the measured vector are fixed at I=0, J=0, K=1, whatever
            ' feature type or axis is chosen.
            PCD.Cmd.PutText("0", MeasurementProgram.ENUM_FIELD_TYPES.THEO_I, 0)
            PCD.Cmd.PutText("0", MeasurementProgram.ENUM_FIELD_TYPES.THEO_J, 0)
            PCD.Cmd.PutText("1", MeasurementProgram.ENUM_FIELD_TYPES.THEO_K, 0)
            PCD.Cmd.PutText("0", MeasurementProgram.ENUM_FIELD_TYPES.MEAS_I, 0)
            PCD.Cmd.PutText("0", MeasurementProgram.ENUM_FIELD_TYPES.MEAS_J, 0)
            PCD.Cmd.PutText("1", MeasurementProgram.ENUM_FIELD_TYPES.MEAS_K, 0)

            ' Maps the saved feature type to a toggle index for GEN_FEAT_TYPE. If the setting
            ' matches none of the nine cases, the toggle is left as the new command set it.
            Select Case My.Settings.LastFeatureType
                Case SmartFixtureTypeValue.PiQuad
                    PCD.Cmd.SetToggleString(7, MeasurementProgram.ENUM_FIELD_TYPES.GEN_FEAT_TYPE)
                Case SmartFixtureTypeValue.fivePoint
                    PCD.Cmd.SetToggleString(8, MeasurementProgram.ENUM_FIELD_TYPES.GEN_FEAT_TYPE)
                Case SmartFixtureTypeValue.SevenPoint
                    PCD.Cmd.SetToggleString(9, MeasurementProgram.ENUM_FIELD_TYPES.GEN_FEAT_TYPE)
                Case SmartFixtureTypeValue.Piamp
                    PCD.Cmd.SetToggleString(4, MeasurementProgram.ENUM_FIELD_TYPES.GEN_FEAT_TYPE)
                Case SmartFixtureTypeValue.NineCircle
                    PCD.Cmd.SetToggleString(2, MeasurementProgram.ENUM_FIELD_TYPES.GEN_FEAT_TYPE)
                Case SmartFixtureTypeValue.ThreePoint
                    PCD.Cmd.SetToggleString(6, MeasurementProgram.ENUM_FIELD_TYPES.GEN_FEAT_TYPE)
                Case SmartFixtureTypeValue.Sphere
                    PCD.Cmd.SetToggleString(3, MeasurementProgram.ENUM_FIELD_TYPES.GEN_FEAT_TYPE)
                Case SmartFixtureTypeValue.Cylinder
                    PCD.Cmd.SetToggleString(1, MeasurementProgram.ENUM_FIELD_TYPES.GEN_FEAT_TYPE)
                Case SmartFixtureTypeValue.Plane
                    PCD.Cmd.SetToggleString(5, MeasurementProgram.ENUM_FIELD_TYPES.GEN_FEAT_TYPE)
            End Select
            PCD.Cmd.SetToggleString(1, MeasurementProgram.ENUM_FIELD_TYPES.INOUT_TYPE)

            ' Writes the nominal value into the theo and meas fields of the chosen axis only. For
            ' example, with LastAxis = Z and LastNominalValue = 12.5, THEO_Z, MEAS_Z, THEO_Z2 and
            ' MEAS_Z2 all become 12.5. Diam, R, L and A have just one theo/meas pair each.
            Select Case My.Settings.LastAxis
                Case AxisType.X
                    PCD.Cmd.PutText(My.Settings.LastNominalValue, MeasurementProgram.ENUM_FIELD_TYPES.THEO_X)
                    PCD.Cmd.PutText(My.Settings.LastNominalValue, MeasurementProgram.ENUM_FIELD_TYPES.MEAS_X)
                    PCD.Cmd.PutText(My.Settings.LastNominalValue, MeasurementProgram.ENUM_FIELD_TYPES.THEO_X2)
                    PCD.Cmd.PutText(My.Settings.LastNominalValue, MeasurementProgram.ENUM_FIELD_TYPES.MEAS_X2)
                Case AxisType.Y
                    PCD.Cmd.PutText(My.Settings.LastNominalValue, MeasurementProgram.ENUM_FIELD_TYPES.THEO_Y)
                    PCD.Cmd.PutText(My.Settings.LastNominalValue, MeasurementProgram.ENUM_FIELD_TYPES.MEAS_Y)
                    PCD.Cmd.PutText(My.Settings.LastNominalValue, MeasurementProgram.ENUM_FIELD_TYPES.THEO_Y2)
                    PCD.Cmd.PutText(My.Settings.LastNominalValue, MeasurementProgram.ENUM_FIELD_TYPES.MEAS_Y2)
                Case AxisType.Z
                    PCD.Cmd.PutText(My.Settings.LastNominalValue, MeasurementProgram.ENUM_FIELD_TYPES.THEO_Z)
                    PCD.Cmd.PutText(My.Settings.LastNominalValue, MeasurementProgram.ENUM_FIELD_TYPES.MEAS_Z)
                    PCD.Cmd.PutText(My.Settings.LastNominalValue, MeasurementProgram.ENUM_FIELD_TYPES.THEO_Z2)
                    PCD.Cmd.PutText(My.Settings.LastNominalValue, MeasurementProgram.ENUM_FIELD_TYPES.MEAS_Z2)
                Case AxisType.Diam
                    PCD.Cmd.PutText(My.Settings.LastNominalValue, MeasurementProgram.ENUM_FIELD_TYPES.THEO_DIAM)
                    PCD.Cmd.PutText(My.Settings.LastNominalValue, MeasurementProgram.ENUM_FIELD_TYPES.MEAS_DIAM)
                Case AxisType.R
                    PCD.Cmd.PutText(My.Settings.LastNominalValue, MeasurementProgram.ENUM_FIELD_TYPES.THEO_RADIUS)
                    PCD.Cmd.PutText(My.Settings.LastNominalValue, MeasurementProgram.ENUM_FIELD_TYPES.MEAS_RADIUS)
                Case AxisType.L
                    PCD.Cmd.PutText(My.Settings.LastNominalValue, MeasurementProgram.ENUM_FIELD_TYPES.THEO_LENGTH)
                    PCD.Cmd.PutText(My.Settings.LastNominalValue, MeasurementProgram.ENUM_FIELD_TYPES.MEAS_LENGTH)
                Case AxisType.A
                    PCD.Cmd.PutText(My.Settings.LastNominalValue, MeasurementProgram.ENUM_FIELD_TYPES.THEO_ANGLE)
                    PCD.Cmd.PutText(My.Settings.LastNominalValue, MeasurementProgram.ENUM_FIELD_TYPES.MEAS_ANGLE)
            End Select
            ' Zeroes every field group that does not belong to LastAxis, so only the chosen axis
            ' keeps the nominal. Continuing the example with Z: X, Y, Diam, R, L and A are all set
            ' to 0. If LastAxis is none of the seven values, every group is zeroed. Each block
            ' skips the chosen axis, so it does not undo the writes above.
            If My.Settings.LastAxis <> AxisType.X Then
                PCD.Cmd.PutText(0, MeasurementProgram.ENUM_FIELD_TYPES.THEO_X)
                PCD.Cmd.PutText(0, MeasurementProgram.ENUM_FIELD_TYPES.MEAS_X)
                PCD.Cmd.PutText(0, MeasurementProgram.ENUM_FIELD_TYPES.THEO_X2)
                PCD.Cmd.PutText(0, MeasurementProgram.ENUM_FIELD_TYPES.MEAS_X2)
            End If
            If My.Settings.LastAxis <> AxisType.Y Then
                PCD.Cmd.PutText(0, MeasurementProgram.ENUM_FIELD_TYPES.THEO_Y)
                PCD.Cmd.PutText(0, MeasurementProgram.ENUM_FIELD_TYPES.MEAS_Y)
                PCD.Cmd.PutText(0, MeasurementProgram.ENUM_FIELD_TYPES.THEO_Y2)
                PCD.Cmd.PutText(0, MeasurementProgram.ENUM_FIELD_TYPES.MEAS_Y2)
            End If
            If My.Settings.LastAxis <> AxisType.Z Then
                PCD.Cmd.PutText(0, MeasurementProgram.ENUM_FIELD_TYPES.THEO_Z)
                PCD.Cmd.PutText(0, MeasurementProgram.ENUM_FIELD_TYPES.MEAS_Z)
                PCD.Cmd.PutText(0, MeasurementProgram.ENUM_FIELD_TYPES.THEO_Z2)
                PCD.Cmd.PutText(0, MeasurementProgram.ENUM_FIELD_TYPES.MEAS_Z2)
            End If
            If My.Settings.LastAxis <> AxisType.Diam Then
                PCD.Cmd.PutText(0, MeasurementProgram.ENUM_FIELD_TYPES.THEO_DIAM)
                PCD.Cmd.PutText(0, MeasurementProgram.ENUM_FIELD_TYPES.MEAS_DIAM)
            End If
            If My.Settings.LastAxis <> AxisType.R Then
                PCD.Cmd.PutText(0, MeasurementProgram.ENUM_FIELD_TYPES.THEO_RADIUS)
                PCD.Cmd.PutText(0, MeasurementProgram.ENUM_FIELD_TYPES.MEAS_RADIUS)
            End If
            If My.Settings.LastAxis <> AxisType.L Then
                PCD.Cmd.PutText(0, MeasurementProgram.ENUM_FIELD_TYPES.THEO_LENGTH)
                PCD.Cmd.PutText(0, MeasurementProgram.ENUM_FIELD_TYPES.MEAS_LENGTH)
            End If
            If My.Settings.LastAxis <> AxisType.A Then
                PCD.Cmd.PutText(0, MeasurementProgram.ENUM_FIELD_TYPES.THEO_ANGLE)
                PCD.Cmd.PutText(0, MeasurementProgram.ENUM_FIELD_TYPES.MEAS_ANGLE)
            End If
            PCD.Cmd.SetToggleString(1, MeasurementProgram.ENUM_FIELD_TYPES.GEN_ALIGN_TYPE)
            PCD.Cmd.SetToggleString(1, MeasurementProgram.ENUM_FIELD_TYPES.COORD_TYPE) 'Set Cardesian
            ' The same FeauterId is what CreateDimenstioCommand stores as REF_ID, which is how the
            ' dimension points back to this feature.
            PCD.Cmd.PutText(FeauterId, MeasurementProgram.ENUM_FIELD_TYPES.ID)
            Return True
        Catch ex As Exception
            ' Only the stack trace is logged. The caller ignores the False return, so the
            ' dimension step still runs.
            mdlFunktionen.DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Adds a three-command dimension block (start, one axis-specific command, end) for the feature
    ''' named FeauterId. PCD.Cmd ends on the end command.
    ''' </summary>
    Public Function CreateDimenstioCommand(FeauterId As String) As Boolean
        Try
            ' Guard clause: for an axis outside the seven supported ones, no dimension is written
            ' and True is still returned, so the caller sees no error.
            Select Case My.Settings.LastAxis
                Case AxisType.X, AxisType.Y, AxisType.Z, AxisType.Diam, AxisType.R, AxisType.L, AxisType.A
                Case Else
                    Return True
            End Select
            ' The start command carries the block's ID and reference. Every value after it is
            ' written on the axis command that replaces PCD.Cmd below.
            PCD.Cmd = PCD.Cmds.Add(MeasurementProgram.OBTYPE.DIMENSION_START_LOCATION, True)
            PCD.Cmd.Marked = True

            ' For example, FeauterId "F1" gives the dimension ID "DIM_F1" and the reference "F1".
            PCD.Cmd.PutText("DIM_" & FeauterId, MeasurementProgram.ENUM_FIELD_TYPES.ID)
            PCD.Cmd.PutText(FeauterId, MeasurementProgram.ENUM_FIELD_TYPES.REF_ID)
            PCD.Cmd.SetToggleString(3, MeasurementProgram.ENUM_FIELD_TYPES.OUTPUT_TYPE) 'Abs Value
            ' The axis command is chosen from the same LastAxis that decided which feature fields
            ' got the nominal. The guard above ensures one of these cases always matches.
            Select Case My.Settings.LastAxis
                Case AxisType.X
                    PCD.Cmd = PCD.Cmds.Add(MeasurementProgram.OBTYPE.DIMENSION_X_LOCATION, True)
                Case AxisType.Y
                    PCD.Cmd = PCD.Cmds.Add(MeasurementProgram.OBTYPE.DIMENSION_Y_LOCATION, True)
                Case AxisType.Z
                    PCD.Cmd = PCD.Cmds.Add(MeasurementProgram.OBTYPE.DIMENSION_Z_LOCATION, True)
                Case AxisType.Diam
                    PCD.Cmd = PCD.Cmds.Add(MeasurementProgram.OBTYPE.DIMENSION_D_LOCATION, True)
                Case AxisType.R
                    PCD.Cmd = PCD.Cmds.Add(MeasurementProgram.OBTYPE.DIMENSION_R_LOCATION, True)
                Case AxisType.L
                    PCD.Cmd = PCD.Cmds.Add(MeasurementProgram.OBTYPE.DIMENSION_L_LOCATION, True)
                Case AxisType.A
                    PCD.Cmd = PCD.Cmds.Add(MeasurementProgram.OBTYPE.DIMENSION_A_LOCATION, True)
            End Select
            PCD.Cmd.Marked = True
            ' Nominal and measured both receive LastNominalValue, the same value the feature was
            ' built with.
            PCD.Cmd.PutText(My.Settings.LastNominalValue, MeasurementProgram.ENUM_FIELD_TYPES.NOMINAL)
            PCD.Cmd.PutText(My.Settings.LastNominalValue, MeasurementProgram.ENUM_FIELD_TYPES.DIM_MEASURED)
            ' The plus and minus tolerances come straight from the settings. No sign or range
            ' check is made here.
            PCD.Cmd.PutText(My.Settings.UpperTolerance, MeasurementProgram.ENUM_FIELD_TYPES.F_PLUS_TOL)
            PCD.Cmd.PutText(My.Settings.LowerTolerance, MeasurementProgram.ENUM_FIELD_TYPES.F_MINUS_TOL)
            PCD.Cmd.SetToggleString(2, MeasurementProgram.ENUM_FIELD_TYPES.OUTPUT_TO_REPORT) 'Output to Report "Dimension Only"

            ' The unit toggle follows the active part program's units: index 1 for inch, 2 for mm.
            ' Any other unit value leaves the toggle unset.
            Select Case PCD.App.ActivePartProgram.Units
                Case MeasurementProgram.UNITTYPE.INCH
                    PCD.Cmd.SetToggleString(1, MeasurementProgram.ENUM_FIELD_TYPES.UNIT_TYPE)
                Case MeasurementProgram.UNITTYPE.MM
                    PCD.Cmd.SetToggleString(2, MeasurementProgram.ENUM_FIELD_TYPES.UNIT_TYPE)
            End Select
            ' The end command closes the block that the start command opened. All three commands
            ' are marked, like the feature command.
            PCD.Cmd = PCD.Cmds.Add(MeasurementProgram.OBTYPE.DIMENSION_END_LOCATION, True)
            PCD.Cmd.Marked = True

            Return True
        Catch ex As Exception
            mdlFunktionen.DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Writes one feature and its dimension into the active part program. The button image shows
    ''' the red variant while writing and switches back once both builders return.
    ''' </summary>
    Private Sub PicWriteCommand_Click(sender As Object, e As EventArgs) Handles PicWriteCommand.Click
        Try
            ' With no active part program there is nothing to write into, so only an information
            ' box is shown.
            If IsNothing(PCD.App.ActivePartProgram) = False Then
                PicWriteCommand.Image = My.Resources.SchreibenRed
                'Logik für Hauptablauf
                PCD.Cmds = PCD.App.ActivePartProgram.Commands
                ' Places the insertion point after the command at index Count, so the new commands
                ' follow the existing last command.
                PCD.Cmds.InsertionPointAfter(PCD.Cmds.Item(PCD.Cmds.Count))
                ' An empty name stops the whole write: no feature and no dimension are added.
                Dim FeatureName As String = CreateCallExternamCommand()
                If FeatureName <> String.Empty Then
                    ' The feature is created before the dimension because the dimension's REF_ID
                    ' names this feature. The Boolean results of both calls are not checked.
                    CreateGENERICFeature(FeatureName)
                    CreateDimenstioCommand(FeatureName)
                End If
                PicWriteCommand.Image = My.Resources.Schreiben
            Else
                ' The message text comes from the localized string table, at index 63. The title
                ' shows the product name and version.
                MsgBox(Language_Strings_For_Menu(63), vbInformation + vbSystemModal, My.Application.Info.ProductName & " Version: " & My.Application.Info.Version.ToString)
            End If
        Catch ex As Exception
            mdlFunktionen.DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Saves the chosen feature type and then resets the axis selection to match it.
    ''' </summary>
    Private Sub CbxFeatureType_DropDownClosed(sender As Object, e As EventArgs) Handles CbxFeatureType.DropDownClosed
        Try
            ' The combo text is compared with the localized string at each enum value's index, so
            ' each enum value also serves as an index into Language_Strings_For_Menu. If the text
            ' matches none of them, LastFeatureType keeps its previous value.
            Select Case CbxFeatureType.Text
                Case Language_Strings_For_Menu(SmartFixtureTypeValue.PiQuad)
                    My.Settings.LastFeatureType = SmartFixtureTypeValue.PiQuad
                Case Language_Strings_For_Menu(SmartFixtureTypeValue.fivePoint)
                    My.Settings.LastFeatureType = SmartFixtureTypeValue.fivePoint
                Case Language_Strings_For_Menu(SmartFixtureTypeValue.SevenPoint)
                    My.Settings.LastFeatureType = SmartFixtureTypeValue.SevenPoint
                Case Language_Strings_For_Menu(SmartFixtureTypeValue.Piamp)
                    My.Settings.LastFeatureType = SmartFixtureTypeValue.Piamp
                Case Language_Strings_For_Menu(SmartFixtureTypeValue.NineCircle)
                    My.Settings.LastFeatureType = SmartFixtureTypeValue.NineCircle
                Case Language_Strings_For_Menu(SmartFixtureTypeValue.ThreePoint)
                    My.Settings.LastFeatureType = SmartFixtureTypeValue.ThreePoint
                Case Language_Strings_For_Menu(SmartFixtureTypeValue.Sphere)
                    My.Settings.LastFeatureType = SmartFixtureTypeValue.Sphere
                Case Language_Strings_For_Menu(SmartFixtureTypeValue.Cylinder)
                    My.Settings.LastFeatureType = SmartFixtureTypeValue.Cylinder
                Case Language_Strings_For_Menu(SmartFixtureTypeValue.Plane)
                    My.Settings.LastFeatureType = SmartFixtureTypeValue.Plane
            End Select
            With CbxAxis
                ' Both helpers receive the new feature type before CbxAxis.Text is read from
                ' LastAxis, so any change they make to LastAxis shows up in the text.
                mdlSprache.SetAxisForFeatureType(My.Settings.LastFeatureType)
                mdlSprache.SetSettingForAxisForFeatureType(My.Settings.LastFeatureType)
                .Text = Language_Strings_For_Menu(My.Settings.LastAxis)
                ' Setting SelectedIndex after Text means the combo ends on its first entry, even
                ' if the text from LastAxis named a different one.
                .SelectedIndex = 0 'immer zurück auf den ersten Eintrag 
            End With
        Catch ex As Exception
            mdlFunktionen.DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
End Class
