' Stand-in for the automation interface of the coordinate measuring program (a host program that
' can't be had here, see README.md). It keeps part programs in memory only, with the members that
' BelveTia calls: commands are added after an insertion point, and each field keeps the text put
' into it so that GetText reads it back.
Namespace MeasurementProgram

    Public Enum OBTYPE
        EXTERNAL_COMMAND = 1
        GENERIC_CONSTRUCTION
        DIMENSION_START_LOCATION
        DIMENSION_X_LOCATION
        DIMENSION_Y_LOCATION
        DIMENSION_Z_LOCATION
        DIMENSION_D_LOCATION
        DIMENSION_R_LOCATION
        DIMENSION_L_LOCATION
        DIMENSION_A_LOCATION
        DIMENSION_END_LOCATION
    End Enum

    Public Enum ENUM_FIELD_TYPES
        ID = 1
        REF_ID
        DISPLAY_TRACE
        TRACE_NAME
        COMMAND_STRING
        GEN_FEAT_TYPE
        GEN_ALIGN_TYPE
        INOUT_TYPE
        COORD_TYPE
        THEO_I
        THEO_J
        THEO_K
        MEAS_I
        MEAS_J
        MEAS_K
        THEO_X
        THEO_Y
        THEO_Z
        MEAS_X
        MEAS_Y
        MEAS_Z
        THEO_X2
        THEO_Y2
        THEO_Z2
        MEAS_X2
        MEAS_Y2
        MEAS_Z2
        THEO_DIAM
        MEAS_DIAM
        THEO_RADIUS
        MEAS_RADIUS
        THEO_LENGTH
        MEAS_LENGTH
        THEO_ANGLE
        MEAS_ANGLE
        OUTPUT_TYPE
        OUTPUT_TO_REPORT
        NOMINAL
        DIM_MEASURED
        F_PLUS_TOL
        F_MINUS_TOL
        UNIT_TYPE
    End Enum

    Public Enum UNITTYPE
        MM
        INCH
    End Enum

    Public Enum Enum_Language_Type
        Eng
        Ita
        Frn
        Grm
        Spn
        Prt
        Jpn
        Chn
        Kor
        Pol
        Rus
        Cze
        Swe
        Twn
        Trk
        Hng
        Nld
    End Enum

    Public Class Application
        Friend Part As PartProgram

        Public ReadOnly Property PartPrograms As New PartPrograms(Me)
        Public Property CurrentLanguage As Enum_Language_Type

        ''' <summary>
        ''' The part program open in the measuring program; Nothing while none is open.
        ''' </summary>
        Public ReadOnly Property ActivePartProgram As PartProgram
            Get
                Return Part
            End Get
        End Property
    End Class

    Public Class PartPrograms
        Private ReadOnly App As Application

        Friend Sub New(App As Application)
            Me.App = App
        End Sub

        ''' <summary>
        ''' Opens a new, empty part program with the units given; it becomes the active one.
        ''' </summary>
        Public Function Open(Name As String, Units As UNITTYPE) As PartProgram
            App.Part = New PartProgram With {.Name = Name, .Units = Units}
            Return App.Part
        End Function
    End Class

    Public Class PartProgram
        Public Property Name As String
        Public Property Units As UNITTYPE
        Public ReadOnly Property Commands As New Commands
    End Class

    Public Class Commands
        Private ReadOnly List As New List(Of Command)
        ''' <summary>New commands go after this one; Nothing: at the start.</summary>
        Private InsertAfter As Command

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        ''' <summary>
        ''' The command at a 1-based position, or the one whose ID is the text given; Nothing when
        ''' there is none.
        ''' </summary>
        Default Public ReadOnly Property Item(NumberOrID As Object) As Command
            Get
                If TypeOf NumberOrID Is String Then
                    Return List.Find(Function(Cmd) String.Equals(Cmd.GetText(ENUM_FIELD_TYPES.ID, 0), NumberOrID, StringComparison.OrdinalIgnoreCase))
                End If
                If NumberOrID < 1 OrElse NumberOrID > List.Count Then Return Nothing
                Return List(NumberOrID - 1)
            End Get
        End Property

        Public Function InsertionPointAfter(Cmd As Command) As Boolean
            InsertAfter = Cmd
            Return True
        End Function

        ''' <summary>
        ''' Adds a command after the insertion point, which then moves to the new command.
        ''' </summary>
        Public Function Add(Type As OBTYPE, AutoTimestamp As Boolean) As Command
            Dim Cmd As New Command(Type)
            List.Insert(List.IndexOf(InsertAfter) + 1, Cmd)
            InsertAfter = Cmd
            Return Cmd
        End Function
    End Class

    Public Class Command
        Private ReadOnly Fields As New Dictionary(Of String, String)

        Friend Sub New(Type As OBTYPE)
            Me.Type = Type
        End Sub

        Public ReadOnly Property Type As OBTYPE
        Public Property Marked As Boolean

        Public Function PutText(Text As String, Field As ENUM_FIELD_TYPES, Optional Index As Integer = 0) As Boolean
            Fields(Field & ":" & Index) = Text
            Return True
        End Function

        ''' <summary>
        ''' The text of a field; "" for a field never set.
        ''' </summary>
        Public Function GetText(Field As ENUM_FIELD_TYPES, Optional Index As Integer = 0) As String
            Dim Text As String = ""
            Fields.TryGetValue(Field & ":" & Index, Text)
            Return Text
        End Function

        ''' <summary>
        ''' Chooses the toggle's entry by its 1-based position, which the field then reads.
        ''' </summary>
        Public Function SetToggleString(Position As Integer, Field As ENUM_FIELD_TYPES, Optional Index As Integer = 0) As Boolean
            Return PutText(Position.ToString(), Field, Index)
        End Function

        Public Function SetExpression(Expression As String, Field As ENUM_FIELD_TYPES, Index As Integer) As Boolean
            Return PutText(Expression, Field, Index)
        End Function
    End Class

    ' Declared by BelveTia, not used by it: empty here.
    Public Class ApplicationObjectEvents
    End Class
    Public Class Probes
    End Class
    Public Class Probe
    End Class
    Public Class Tips
    End Class
    Public Class Tip
    End Class
    Public Class DimensionCmd
    End Class
    Public Class Comment
    End Class
    Public Class CadModel
    End Class

End Namespace
