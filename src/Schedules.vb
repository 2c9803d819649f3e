''' <summary>
''' The schedule table the grid, the report and the XML save and restore work on. DOWS defaults
''' to "" so a downloaded row's day list can be appended to.
''' </summary>
<System.ComponentModel.DesignerCategory("code")>
Partial Public Class Schedules
    Inherits DataSet

    ''' <summary>
    ''' Created once in the constructor and never replaced, so the ScheduleTable property always
    ''' hands out this same instance.
    ''' </summary>
    Private ReadOnly tableScheduleTable As ScheduleTableDataTable

    Public Sub New()
        DataSetName = "Schedules"
        tableScheduleTable = New ScheduleTableDataTable()
        ' Without this Add the table would stay outside the data set, and nothing that walks
        ' Tables would see it.
        Tables.Add(tableScheduleTable)
    End Sub

    Public ReadOnly Property ScheduleTable As ScheduleTableDataTable
        Get
            Return tableScheduleTable
        End Get
    End Property

    Public Class ScheduleTableDataTable
        Inherits TypedTableBase(Of ScheduleTableRow)

        Public Sub New()
            TableName = "ScheduleTable"
            ' SchNo is the only integer column; the other six, including Time and Date, hold text.
            Columns.Add("SchNo", GetType(Integer))
            For Each name As String In {"Channel", "State", "Time", "Date", "DOWS", "Description"}
                Columns.Add(name, GetType(String))
            Next
            ' Only DOWS gets a default. A new row that leaves any other column unset holds DBNull
            ' there, and that column's property getter then throws on its CStr or CInt conversion.
            Columns("DOWS").DefaultValue = ""
        End Sub

        ''' <summary>
        ''' Same value as Rows.Count, read directly on the typed table.
        ''' </summary>
        Public ReadOnly Property Count As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Together with GetRowType, this makes NewRow and the Rows collection produce
        ''' ScheduleTableRow objects, so the typed properties below can be used on them.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New ScheduleTableRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(ScheduleTableRow)
        End Function
    End Class

    Public Class ScheduleTableRow
        Inherits DataRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property SchNo As Integer
            Get
                Return CInt(Me("SchNo"))
            End Get
            Set(value As Integer)
                Me("SchNo") = value
            End Set
        End Property

        Public Property Channel As String
            Get
                Return CStr(Me("Channel"))
            End Get
            Set(value As String)
                Me("Channel") = value
            End Set
        End Property

        Public Property State As String
            Get
                Return CStr(Me("State"))
            End Get
            Set(value As String)
                Me("State") = value
            End Set
        End Property

        Public Property Time As String
            Get
                Return CStr(Me("Time"))
            End Get
            Set(value As String)
                Me("Time") = value
            End Set
        End Property

        ''' <summary>
        ''' Named _Date in code but backed by the column called Date.
        ''' </summary>
        Public Property _Date As String
            Get
                Return CStr(Me("Date"))
            End Get
            Set(value As String)
                Me("Date") = value
            End Set
        End Property

        ''' <summary>
        ''' Because of the column default, a fresh row's DOWS reads as an empty string rather than
        ''' throwing, so it can be appended to with &amp;= without a null check.
        ''' </summary>
        Public Property DOWS As String
            Get
                Return CStr(Me("DOWS"))
            End Get
            Set(value As String)
                Me("DOWS") = value
            End Set
        End Property

        Public Property Description As String
            Get
                Return CStr(Me("Description"))
            End Get
            Set(value As String)
                Me("Description") = value
            End Set
        End Property
    End Class

End Class
